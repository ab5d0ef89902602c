// Stand-in for Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager: taskbar progress of a window.
// It keeps the last state and value per window; there is no taskbar button to draw them on.
using System;
using System.Collections.Generic;

namespace Microsoft.WindowsAPICodePack.Taskbar
{
    public enum TaskbarProgressBarState { NoProgress = 0, Normal = 2 }

    public class TaskbarManager
    {
        static readonly TaskbarManager _instance = new TaskbarManager();
        readonly Dictionary<IntPtr, TaskbarProgressBarState> _states = new Dictionary<IntPtr, TaskbarProgressBarState>();
        readonly Dictionary<IntPtr, int> _percent = new Dictionary<IntPtr, int>();

        TaskbarManager() { }
        public static TaskbarManager Instance => _instance;

        public void SetProgressState(TaskbarProgressBarState state, IntPtr windowHandle) => _states[windowHandle] = state;

        public void SetProgressValue(int currentValue, int maximumValue, IntPtr windowHandle) =>
            _percent[windowHandle] = maximumValue <= 0 ? 0 : (int)(100L * currentValue / maximumValue);
    }
}
