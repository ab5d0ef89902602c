using System.Windows.Forms;
using System.Drawing;

namespace Drarelin.Library.Drawing
{
    /// <summary>
    /// 皮肤色板
    /// </summary>
    public class SkinColorTable
    {
        /// <summary>
        /// Arrow颜色（禁用效果）
        /// </summary>
        public static Color ArrowDisabled { get; } = Color.FromArgb(167, 167, 167);
        /// <summary>
        /// TextBoxArrow获取焦点颜色
        /// </summary>
        public static Color ArrowLight { get; } = Color.FromArgb(21, 66, 139);

        /// <summary>
        /// Text颜色（禁用效果）
        /// </summary>
        public static Color TextDisabled { get; } = Color.FromArgb(167, 167, 167);
        /// <summary>
        /// TextBoxText获取焦点颜色
        /// </summary>
        public static Color TextLight { get; } = Color.FromArgb(21, 66, 139);

        /// <summary>
        /// 拖拽手柄深色
        /// </summary>
        public static Color GripDark { get; } = Color.DimGray;
        /// <summary>
        /// 拖拽手柄浅色
        /// </summary>
        public static Color GripLight { get; } = Color.FromArgb(255, 255, 255);

        /// <summary>
        /// CheckBox背景色
        /// </summary>
        public static Color CheckBackground { get; } = Color.FromArgb(255, 227, 149);
        /// <summary>
        /// CheckBox边线颜色
        /// </summary>
        public static Color CheckBorder { get; } = Color.FromArgb(101, 147, 207);
        /// <summary>
        /// CheckBox选中符号颜色
        /// </summary>
        public static Color CheckTick { get; } = Color.FromArgb(32, 194, 28);

        /// <summary>
        /// Button普通背景上部开始
        /// </summary>
        public static Color ButtonNormalBgTopBegin { get; } = Color.FromArgb(224, 235, 248);
        /// <summary>
        /// Button普通背景上部结束
        /// </summary>
        public static Color ButtonNormalBgTopEnd { get; } = Color.FromArgb(205, 222, 244);
        /// <summary>
        /// Button普通背景下部开始
        /// </summary>
        public static Color ButtonNormalBgBottomBegin { get; } = Color.FromArgb(193, 216, 243);
        /// <summary>
        /// Button普通背景下部结束
        /// </summary>
        public static Color ButtonNormalBgBottomEnd { get; } = Color.FromArgb(224, 235, 248);
        /// <summary>
        /// Button普通外部边线颜色
        /// </summary>
        public static Color ButtonNormalBorderOut { get; } = Color.FromArgb(171, 199, 220);
        /// <summary>
        /// Button普通内部边线颜色
        /// </summary>
        public static Color ButtonNormalBorderInner { get; } = Color.FromArgb(230, 238, 248);

        /// <summary>
        /// Button禁用组件外边颜色
        /// </summary>
        public static Color ButtonDisabledBgOut { get; } = Color.FromArgb(255, 224, 228, 232);
        /// <summary>
        /// Button禁用组件中间颜色
        /// </summary>
        public static Color ButtonDisabledBgCenter { get; } = Color.FromArgb(255, 232, 235, 239);
        /// <summary>
        /// Button禁用外部边线颜色
        /// </summary>
        public static Color ButtonDisabledBorderOut { get; } = Color.FromArgb(255, 197, 209, 222);
        /// <summary>
        /// Button禁用内部边线颜色
        /// </summary>
        public static Color ButtonDisabledBorderInner { get; } = Color.FromArgb(255, 241, 243, 245);
        /// <summary>
        /// Button禁用裁剪上背景渐变开始色
        /// </summary>
        public static Color ButtonDisabledBgTopBegin { get; } = Color.FromArgb(255, 240, 243, 246);
        /// <summary>
        /// Button禁用裁剪上背景渐变结束色
        /// </summary>
        public static Color ButtonDisabledBgTopEnd { get; } = Color.FromArgb(255, 234, 237, 241);

        /// <summary>
        /// Button鼠标进入组件外边颜色
        /// </summary>
        public static Color ButtonHotBgOut { get; } = Color.FromArgb(255, 255, 214, 70);
        /// <summary>
        /// Button鼠标进入组件中间颜色
        /// </summary>
        public static Color ButtonHotBgCenter { get; } = Color.FromArgb(255, 255, 234, 172);
        /// <summary>
        /// Button鼠标进入外部边线颜色
        /// </summary>
        public static Color ButtonHotBorderOut { get; } = Color.FromArgb(255, 194, 169, 120);
        /// <summary>
        /// Button鼠标进入内部边线颜色
        /// </summary>
        public static Color ButtonHotBorderInner { get; } = Color.FromArgb(255, 255, 242, 199);
        /// <summary>
        /// Button鼠标进入裁剪上背景渐变开始色
        /// </summary>
        public static Color ButtonHotBgTopBegin { get; } = Color.FromArgb(255, 255, 253, 219);
        /// <summary>
        /// Button鼠标进入裁剪上背景渐变结束色
        /// </summary>
        public static Color ButtonHotBgTopEnd { get; } = Color.FromArgb(255, 255, 231, 147);

        /// <summary>
        /// Button鼠标按下组件外边颜色
        /// </summary>
        public static Color ButtonPressedBgOut { get; } = Color.FromArgb(255, 248, 143, 44);
        /// <summary>
        /// Button鼠标按下组件中间颜色
        /// </summary>
        public static Color ButtonPressedBgCenter { get; } = Color.FromArgb(255, 253, 241, 176);
        /// <summary>
        /// Button鼠标按下外部边线颜色
        /// </summary>
        public static Color ButtonPressedBorderOut { get; } = Color.FromArgb(255, 142, 129, 101);
        /// <summary>
        /// Button鼠标按下内部边线颜色
        /// </summary>
        public static Color ButtonPressedBorderInner { get; } = Color.FromArgb(255, 249, 198, 90);
        /// <summary>
        /// Button鼠标按下裁剪上背景渐变开始色
        /// </summary>
        public static Color ButtonPressedBgTopBegin { get; } = Color.FromArgb(255, 253, 213, 168);
        /// <summary>
        /// Button鼠标按下裁剪上背景渐变结束色
        /// </summary>
        public static Color ButtonPressedBgTopEnd { get; } = Color.FromArgb(255, 251, 176, 98);

        /// <summary>
        /// 普通控件边线颜色
        /// </summary>
        public static Color ControlBorder { get; } = Color.FromArgb(101, 147, 207);
        /// <summary>
        /// 浅色背景色(CustomListBox背景色，Button文字颜色)
        /// </summary>
        public static Color ControlBackColorLight { get; } = Color.FromArgb(255, 255, 255);
        /// <summary>
        /// 控件禁用背景色(TextBox背景色，禁用Button背景色)
        /// </summary>
        public static Color ControlBackColorDisabled { get; } = Color.FromArgb(250, 250, 250);
        /// <summary>
        /// 渐变背景开始(Control中背景渐变效果，ToolStrip背景渐变效果)
        /// </summary>
        public static Color ControlBgBegin { get; } = Color.White;
        /// <summary>
        /// 渐变背景结束(Control中背景渐变效果，ToolStrip背景渐变效果)
        /// </summary>
        public static Color ControlBgEnd { get; } = Color.FromArgb(224, 235, 248);

        /// <summary>
        /// 选中行渐变开始
        /// </summary>
        public static Color RowSelectedBgBottomBegin { get; } = Color.FromArgb(255, 180, 224, 247);
        /// <summary>
        /// 选中行渐变结束
        /// </summary>
        public static Color RowSelectedBgBottomEnd { get; } = Color.FromArgb(255, 186, 227, 248);
        /// <summary>
        /// 选中行外侧边框颜色
        /// </summary>
        public static Color RowSelectedBorderOut { get; } = Color.FromArgb(255, 92, 208, 225);
        /// <summary>
        /// 选中行内侧边框颜色
        /// </summary>
        public static Color RowSelectedBorderInner { get; } = Color.FromArgb(255, 230, 238, 248);
        /// <summary>
        /// 选中行裁剪上背景渐变开始色
        /// </summary>
        public static Color RowSelectedBgTopBegin { get; } = Color.FromArgb(255, 221, 242, 254);
        /// <summary>
        /// 选中行裁剪上背景渐变结束色
        /// </summary>
        public static Color RowSelectedBgTopEnd { get; } = Color.FromArgb(255, 202, 235, 253);

        /// <summary>
        /// RadioButton组件普通颜色
        /// </summary>
        public static Color RadioButtonNormal { get; } = Color.FromArgb(193, 216, 243);
        /// <summary>
        /// RadioButton组件鼠标进入颜色
        /// </summary>
        public static Color RadioButtonHot { get; } = Color.FromArgb(255, 214, 70);
        /// <summary>
        /// RadioButton组件鼠标按下颜色
        /// </summary>
        public static Color RadioButtonPressed { get; } = Color.FromArgb(255, 248, 143, 44);

        /// <summary>
        /// ProgressBar外框
        /// </summary>
        public static Color ProgressBarBorder { get; } = Color.FromArgb(177, 177, 177);
        /// <summary>
        /// ProgressBar背景裁剪上渐变背景开始
        /// </summary>
        public static Color ProgressBarBgTopBegin { get; } = Color.FromArgb(255, 255, 255);
        /// <summary>
        /// ProgressBar背景裁剪上渐变背景结束
        /// </summary>
        public static Color ProgressBarBgTopEnd { get; } = Color.FromArgb(213, 213, 213);
        /// <summary>
        /// ProgressBar背景裁剪下渐变背景开始
        /// </summary>
        public static Color ProgressBarBgBottomBegin { get; } = Color.FromArgb(188, 188, 188);
        /// <summary>
        /// ProgressBar背景裁剪下渐变背景结束
        /// </summary>
        public static Color ProgressBarBgBottomEnd { get; } = Color.FromArgb(226, 226, 226);
        /// <summary>
        /// ProgressBar前景渐变外侧颜色
        /// </summary>
        public static Color ProgressBarFgOut { get; } = Color.FromArgb(32, 194, 28);
        /// <summary>
        /// ProgressBar前景渐变中间颜色
        /// </summary>
        public static Color ProgressBarFgOutCenter { get; } = Color.FromArgb(185, 235, 188);
        /// <summary>
        /// ProgressBar前景裁剪上背景渐变开始色
        /// </summary>
        public static Color ProgressBarFgOutTopBegin { get; } = Color.FromArgb(236, 255, 236);
        /// <summary>
        /// ProgressBar前景裁剪上背景渐变结束色
        /// </summary>
        public static Color ProgressBarFgOutTopEnd { get; } = Color.FromArgb(144, 234, 152);
    }
}
