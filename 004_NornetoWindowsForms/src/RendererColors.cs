/*
 * Holds one shared palette of System.Drawing colors for drawing menus, tool strips, buttons, tabs,
 * panels, lists, scroll bars, progress bars and splitters, plus a current ColorStyle. The static
 * constructor fills every field once, before any member is first used. After that, callers read
 * colors through one parameterless getter per field. SetStyle is the only way to change anything
 * later: when the style really changes it calls ApplyStyle, which rewrites focusBorder. All state
 * is static and process-wide, so a style change is seen by every later getter call, wherever it
 * comes from.
 */
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// Every member is static and the instance has no fields, so creating an instance gives
    /// nothing; callers use the type name directly. Because the fields are private and the class is
    /// not partial, only the static constructor and ApplyStyle ever write them.
    /// </summary>
    internal sealed class RendererColors
    {
        /// <summary>
        /// Names the palette variant passed to SetStyle. Default is the first member, so it is also
        /// the enum's zero value, and it is the style the static constructor starts with.
        /// </summary>
        public enum ColorStyle
        {
            Default,
            Alternate
        }

        /// <summary>
        /// The two disabled-text fields start with the same RGB value, and so do text and menuText,
        /// but each is its own field; changing one later leaves its partner as it was.
        /// </summary>
        private static System.Drawing.Color textDisabled;

        private static System.Drawing.Color text;

        private static System.Drawing.Color menuTextDisabled;

        private static System.Drawing.Color menuText;

        /// <summary>
        /// statusText is the only text color here that differs from the shared text and menuText
        /// value.
        /// </summary>
        private static System.Drawing.Color statusText;

        /// <summary>
        /// Set from the named Color.White rather than FromArgb. System.Drawing.Color equality
        /// compares known-color state as well as ARGB, so this value does not compare equal to
        /// FromArgb(255, 255, 255) even though ToArgb gives the same number.
        /// </summary>
        private static System.Drawing.Color highlightText;

        /// <summary>
        /// Separator pair, read through GetSeparatorDark and GetSeparatorLight; the light one is
        /// built with FromArgb, not Color.White.
        /// </summary>
        private static System.Drawing.Color separatorDark;

        private static System.Drawing.Color separatorLight;

        /// <summary>
        /// Context-menu and menu colors are set once in the static constructor and never changed by
        /// ApplyStyle.
        /// </summary>
        private static System.Drawing.Color contextMenuBack;

        private static System.Drawing.Color contextMenuBorder;

        private static System.Drawing.Color menuBack;

        private static System.Drawing.Color menuBorder;

        /// <summary>
        /// Check-mark background and border, exposed by GetCheckBackLight and GetCheckBorder.
        /// </summary>
        private static System.Drawing.Color checkBackLight;

        private static System.Drawing.Color checkBorder;

        private static System.Drawing.Color gripDark;

        /// <summary>
        /// toolStripPanelBack and toolStripContainerBack get the same RGB as panelBack in the
        /// static constructor, so three getters return matching colors until one of the fields is
        /// changed.
        /// </summary>
        private static System.Drawing.Color toolStripBackLight;

        private static System.Drawing.Color toolStripBackDark;

        private static System.Drawing.Color toolStripPanelBack;

        private static System.Drawing.Color toolStripContainerBack;

        /// <summary>
        /// The three tool-strip fields from here on are built with the four-argument FromArgb,
        /// whose first argument is alpha; it is 255, so they are as opaque as the three-argument
        /// ones.
        /// </summary>
        private static System.Drawing.Color toolStripGradientBegin;

        private static System.Drawing.Color toolStripBorder;

        private static System.Drawing.Color toolStripGradientMiddle;

        /// <summary>
        /// Image-margin background, exposed through GetImageMarginBack.
        /// </summary>
        private static System.Drawing.Color imageMarginBack;

        /// <summary>
        /// Normal-state button colors come in top and bottom light/dark pairs, plus an inner and an
        /// outer border. buttonNormalBorder starts with the same RGB as buttonHotBorder and
        /// buttonPressedBorder, and buttonNormalInnerBorder with the same RGB as the hot and
        /// pressed inner borders.
        /// </summary>
        private static System.Drawing.Color buttonNormalTopLight;

        private static System.Drawing.Color buttonNormalTopDark;

        private static System.Drawing.Color buttonNormalBottomLight;

        private static System.Drawing.Color buttonNormalBottomDark;

        private static System.Drawing.Color buttonNormalInnerBorder;

        private static System.Drawing.Color buttonNormalBorder;

        /// <summary>
        /// Disabled-state button colors all use the four-argument FromArgb with alpha 255, so they
        /// are fully opaque.
        /// </summary>
        private static System.Drawing.Color buttonDisabledTopLight;

        private static System.Drawing.Color buttonDisabledTopDark;

        private static System.Drawing.Color buttonDisabledBorder;

        private static System.Drawing.Color buttonDisabledBottomLight;

        private static System.Drawing.Color buttonDisabledBottomDark;

        private static System.Drawing.Color buttonDisabledInnerBorder;

        /// <summary>
        /// Hot-state button colors: one back color, a highlight, and inner and outer borders, with
        /// no top/bottom split as the normal and pressed states have.
        /// </summary>
        private static System.Drawing.Color buttonHotBack;

        private static System.Drawing.Color buttonHotHighlight;

        private static System.Drawing.Color buttonHotInnerBorder;

        private static System.Drawing.Color buttonHotBorder;

        /// <summary>
        /// Pressed-state button colors. The top has a light and a dark field but the bottom has
        /// one; buttonPressedInnerTop and buttonPressedInnerBottom start with equal values.
        /// </summary>
        private static System.Drawing.Color buttonPressedTopLight;

        private static System.Drawing.Color buttonPressedTopDark;

        private static System.Drawing.Color buttonPressedBottom;

        private static System.Drawing.Color buttonPressedInnerTop;

        private static System.Drawing.Color buttonPressedInnerBottom;

        private static System.Drawing.Color buttonPressedBorder;

        /// <summary>
        /// Checked-button pair, returned by GetButtonCheckedLight and GetButtonCheckedDark.
        /// </summary>
        private static System.Drawing.Color buttonCheckedLight;

        private static System.Drawing.Color buttonCheckedDark;

        /// <summary>
        /// Shares its starting value with toolStripPanelBack and toolStripContainerBack.
        /// </summary>
        private static System.Drawing.Color panelBack;

        /// <summary>
        /// Tab colors: normal, selected, and hot light/dark, plus a separate selected back color.
        /// </summary>
        private static System.Drawing.Color tabNormalLight;

        private static System.Drawing.Color tabNormalDark;

        private static System.Drawing.Color tabSelectedLight;

        private static System.Drawing.Color tabHotLight;

        private static System.Drawing.Color tabHotDark;

        private static System.Drawing.Color tabSelectedBack;

        private static System.Drawing.Color captionText;

        /// <summary>
        /// Border color exposed through GetDisabledBorder.
        /// </summary>
        private static System.Drawing.Color disabledBorder;

        /// <summary>
        /// panelBorder and headerBorder start with the same RGB; panelBorderLight and
        /// headerBorderLight do not.
        /// </summary>
        private static System.Drawing.Color panelBorder;

        private static System.Drawing.Color panelBorderLight;

        private static System.Drawing.Color panelBackDark;

        private static System.Drawing.Color panelBackLight;

        private static System.Drawing.Color headerBorder;

        private static System.Drawing.Color headerBorderLight;

        /// <summary>
        /// One of the two fields that can change after startup, since ApplyStyle overwrites it.
        /// splitterBorder starts with the same RGB, but ApplyStyle leaves that field alone, so
        /// after a style change the two no longer match.
        /// </summary>
        private static System.Drawing.Color focusBorder;

        /// <summary>
        /// textBoxBack is built with FromArgb(255, 255, 255) while windowBack is Color.White. They
        /// look the same, but by System.Drawing.Color equality they are not equal.
        /// </summary>
        private static System.Drawing.Color textBoxBack;

        /// <summary>
        /// Set once in the static constructor and only read through GetTransparentKey.
        /// </summary>
        private static System.Drawing.Color transparentKey;

        private static System.Drawing.Color windowBack;

        private static System.Drawing.Color listSelectionBack;

        /// <summary>
        /// The hot and selected list-item colors use the four-argument FromArgb with alpha 255.
        /// </summary>
        private static System.Drawing.Color itemHotTop;

        private static System.Drawing.Color itemHotBottom;

        private static System.Drawing.Color itemHotBorder;

        private static System.Drawing.Color itemSelectedTop;

        private static System.Drawing.Color itemSelectedMiddle;

        private static System.Drawing.Color itemSelectedBottom;

        /// <summary>
        /// List border color, returned by GetListBorder.
        /// </summary>
        private static System.Drawing.Color listBorder;

        /// <summary>
        /// Highlight pair, also built with the four-argument FromArgb and alpha 255.
        /// </summary>
        private static System.Drawing.Color highlightLight;

        private static System.Drawing.Color highlightDark;

        /// <summary>
        /// Scroll-bar colors: border, a light/dark thumb pair, the thumb border, and the track.
        /// </summary>
        private static System.Drawing.Color scrollBarBorder;

        private static System.Drawing.Color scrollBarThumbLight;

        private static System.Drawing.Color scrollBarThumbDark;

        private static System.Drawing.Color scrollBarThumbBorder;

        private static System.Drawing.Color scrollBarTrack;

        /// <summary>
        /// Progress-bar colors: border, light, dark and back.
        /// </summary>
        private static System.Drawing.Color progressBorder;

        private static System.Drawing.Color progressLight;

        private static System.Drawing.Color progressBack;

        private static System.Drawing.Color progressDark;

        /// <summary>
        /// Splitter colors; splitterBorder starts equal to focusBorder but is not touched by
        /// ApplyStyle.
        /// </summary>
        private static System.Drawing.Color splitterLight;

        private static System.Drawing.Color splitterDark;

        private static System.Drawing.Color splitterBorder;

        /// <summary>
        /// The current palette variant. GetStyle reads it and only SetStyle assigns it after
        /// startup; it starts as ColorStyle.Default.
        /// </summary>
        private static ColorStyle style;

        /// <summary>
        /// The CLR runs this static constructor once, before the first access to any static member,
        /// so every getter sees fully set fields. The three-argument FromArgb gives alpha 255, and
        /// each four-argument call here also passes 255 first, so every color in the palette is
        /// opaque. No assignment reads another field, so the order of the color lines does not
        /// matter.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static RendererColors()
        {
            textDisabled = System.Drawing.Color.FromArgb(167, 167, 167);
            text = System.Drawing.Color.FromArgb(21, 66, 139);
            menuTextDisabled = System.Drawing.Color.FromArgb(167, 167, 167);
            menuText = System.Drawing.Color.FromArgb(21, 66, 139);
            statusText = System.Drawing.Color.FromArgb(86, 125, 176);
            // Color.White here and Color.White in windowBack are equal to each other, but not to
            // the FromArgb(255, 255, 255) values used for separatorLight, textBoxBack and others.
            highlightText = System.Drawing.Color.White;
            separatorDark = System.Drawing.Color.FromArgb(111, 157, 217);
            separatorLight = System.Drawing.Color.FromArgb(255, 255, 255);
            contextMenuBack = System.Drawing.Color.FromArgb(233, 238, 238);
            contextMenuBorder = System.Drawing.Color.FromArgb(197, 197, 197);
            menuBack = System.Drawing.Color.FromArgb(250, 250, 250);
            menuBorder = System.Drawing.Color.FromArgb(134, 134, 134);
            checkBackLight = System.Drawing.Color.FromArgb(255, 227, 149);
            checkBorder = System.Drawing.Color.FromArgb(242, 149, 54);
            gripDark = System.Drawing.Color.FromArgb(85, 134, 163);
            toolStripBackLight = System.Drawing.Color.FromArgb(215, 229, 247);
            toolStripBackDark = System.Drawing.Color.FromArgb(172, 201, 238);
            toolStripPanelBack = System.Drawing.Color.FromArgb(191, 219, 255);
            toolStripContainerBack = System.Drawing.Color.FromArgb(191, 219, 255);
            // For example, FromArgb(255, 227, 239, 255) means alpha 255 with red 227, green 239
            // and blue 255. It has the same ARGB as FromArgb(227, 239, 255).
            toolStripGradientBegin = System.Drawing.Color.FromArgb(255, 227, 239, 255);
            toolStripBorder = System.Drawing.Color.FromArgb(255, 123, 164, 224);
            toolStripGradientMiddle = System.Drawing.Color.FromArgb(255, 203, 225, 252);
            imageMarginBack = System.Drawing.Color.FromArgb(246, 246, 246);
            buttonNormalTopLight = System.Drawing.Color.FromArgb(255, 255, 255);
            buttonNormalTopDark = System.Drawing.Color.FromArgb(242, 249, 253);
            buttonNormalBottomLight = System.Drawing.Color.FromArgb(238, 246, 252);
            buttonNormalBottomDark = System.Drawing.Color.FromArgb(214, 237, 248);
            buttonNormalInnerBorder = System.Drawing.Color.FromArgb(250, 250, 250);
            buttonNormalBorder = System.Drawing.Color.FromArgb(163, 193, 209);
            buttonDisabledTopLight = System.Drawing.Color.FromArgb(255, 224, 228, 232);
            buttonDisabledTopDark = System.Drawing.Color.FromArgb(255, 232, 235, 239);
            buttonDisabledBorder = System.Drawing.Color.FromArgb(255, 197, 209, 222);
            buttonDisabledBottomLight = System.Drawing.Color.FromArgb(255, 241, 243, 245);
            buttonDisabledBottomDark = System.Drawing.Color.FromArgb(255, 240, 243, 246);
            buttonDisabledInnerBorder = System.Drawing.Color.FromArgb(255, 234, 237, 241);
            buttonHotBack = System.Drawing.Color.FromArgb(232, 244, 251);
            buttonHotHighlight = System.Drawing.Color.FromArgb(255, 255, 255);
            buttonHotInnerBorder = System.Drawing.Color.FromArgb(250, 250, 250);
            buttonHotBorder = System.Drawing.Color.FromArgb(163, 193, 209);
            buttonPressedTopLight = System.Drawing.Color.FromArgb(251, 253, 255);
            buttonPressedTopDark = System.Drawing.Color.FromArgb(246, 251, 254);
            buttonPressedBottom = System.Drawing.Color.FromArgb(201, 226, 241);
            buttonPressedInnerTop = System.Drawing.Color.FromArgb(250, 250, 250);
            buttonPressedInnerBottom = System.Drawing.Color.FromArgb(250, 250, 250);
            buttonPressedBorder = System.Drawing.Color.FromArgb(163, 193, 209);
            buttonCheckedLight = System.Drawing.Color.FromArgb(248, 251, 255);
            buttonCheckedDark = System.Drawing.Color.FromArgb(219, 236, 246);
            panelBack = System.Drawing.Color.FromArgb(191, 219, 255);
            tabNormalLight = System.Drawing.Color.FromArgb(228, 235, 246);
            tabNormalDark = System.Drawing.Color.FromArgb(217, 231, 249);
            tabSelectedLight = System.Drawing.Color.FromArgb(202, 222, 247);
            tabHotLight = System.Drawing.Color.FromArgb(219, 244, 254);
            tabHotDark = System.Drawing.Color.FromArgb(176, 207, 247);
            tabSelectedBack = System.Drawing.Color.FromArgb(219, 232, 249);
            captionText = System.Drawing.Color.FromArgb(59, 90, 130);
            disabledBorder = System.Drawing.Color.FromArgb(192, 198, 206);
            panelBorder = System.Drawing.Color.FromArgb(177, 198, 225);
            panelBorderLight = System.Drawing.Color.FromArgb(204, 214, 226);
            panelBackDark = System.Drawing.Color.FromArgb(194, 217, 247);
            panelBackLight = System.Drawing.Color.FromArgb(212, 222, 236);
            headerBorder = System.Drawing.Color.FromArgb(177, 198, 225);
            headerBorderLight = System.Drawing.Color.FromArgb(204, 216, 232);
            // Starting value of focusBorder. Once ApplyStyle has run, GetFocusBorder returns
            // ApplyStyle's value instead.
            focusBorder = System.Drawing.Color.FromArgb(101, 147, 207);
            textBoxBack = System.Drawing.Color.FromArgb(255, 255, 255);
            transparentKey = System.Drawing.Color.FromArgb(250, 0, 250);
            // A named known color; see the equality note on textBoxBack.
            windowBack = System.Drawing.Color.White;
            listSelectionBack = System.Drawing.Color.FromArgb(224, 235, 248);
            itemHotTop = System.Drawing.Color.FromArgb(255, 180, 224, 247);
            itemHotBottom = System.Drawing.Color.FromArgb(255, 186, 227, 248);
            itemHotBorder = System.Drawing.Color.FromArgb(255, 92, 208, 225);
            itemSelectedTop = System.Drawing.Color.FromArgb(255, 230, 238, 248);
            itemSelectedMiddle = System.Drawing.Color.FromArgb(255, 221, 242, 254);
            itemSelectedBottom = System.Drawing.Color.FromArgb(255, 202, 235, 253);
            listBorder = System.Drawing.Color.FromArgb(193, 216, 243);
            highlightLight = System.Drawing.Color.FromArgb(255, 255, 214, 70);
            highlightDark = System.Drawing.Color.FromArgb(255, 248, 143, 44);
            scrollBarBorder = System.Drawing.Color.FromArgb(177, 177, 177);
            scrollBarThumbLight = System.Drawing.Color.FromArgb(255, 255, 255);
            scrollBarThumbDark = System.Drawing.Color.FromArgb(213, 213, 213);
            scrollBarThumbBorder = System.Drawing.Color.FromArgb(188, 188, 188);
            scrollBarTrack = System.Drawing.Color.FromArgb(226, 226, 226);
            progressBorder = System.Drawing.Color.FromArgb(32, 194, 28);
            progressLight = System.Drawing.Color.FromArgb(185, 235, 188);
            progressBack = System.Drawing.Color.FromArgb(236, 255, 236);
            progressDark = System.Drawing.Color.FromArgb(144, 234, 152);
            splitterLight = System.Drawing.Color.FromArgb(227, 239, 255);
            splitterDark = System.Drawing.Color.FromArgb(175, 210, 255);
            splitterBorder = System.Drawing.Color.FromArgb(101, 147, 207);
            // Default is already the zero value of the enum, so this line only makes the starting
            // style explicit. Because it is written here and not through SetStyle, ApplyStyle does
            // not run during startup.
            style = ColorStyle.Default;
        }

        /// <summary>
        /// Each getter returns its field by value. Color is a struct, so callers get their own copy
        /// and cannot change the shared palette through it. NoInlining keeps each getter as a real
        /// method call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTextDisabled()
        {
            return textDisabled;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetText()
        {
            return text;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetMenuTextDisabled()
        {
            return menuTextDisabled;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetMenuText()
        {
            return menuText;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetStatusText()
        {
            return statusText;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetHighlightText()
        {
            return highlightText;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetSeparatorDark()
        {
            return separatorDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetSeparatorLight()
        {
            return separatorLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetContextMenuBack()
        {
            return contextMenuBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetContextMenuBorder()
        {
            return contextMenuBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetMenuBack()
        {
            return menuBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetMenuBorder()
        {
            return menuBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetCheckBackLight()
        {
            return checkBackLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetCheckBorder()
        {
            return checkBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetGripDark()
        {
            return gripDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripBackLight()
        {
            return toolStripBackLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripBackDark()
        {
            return toolStripBackDark;
        }

        /// <summary>
        /// Returns the same starting color as GetPanelBack and GetToolStripContainerBack.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripPanelBack()
        {
            return toolStripPanelBack;
        }

        /// <summary>
        /// Matches GetToolStripPanelBack and GetPanelBack until one of those fields is changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripContainerBack()
        {
            return toolStripContainerBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripGradientBegin()
        {
            return toolStripGradientBegin;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripBorder()
        {
            return toolStripBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetToolStripGradientMiddle()
        {
            return toolStripGradientMiddle;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetImageMarginBack()
        {
            return imageMarginBack;
        }

        /// <summary>
        /// panelBack is never changed by ApplyStyle, so this returns the static constructor's value
        /// for the whole process.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetPanelBack()
        {
            return panelBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabNormalLight()
        {
            return tabNormalLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabNormalDark()
        {
            return tabNormalDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabSelectedLight()
        {
            return tabSelectedLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabHotLight()
        {
            return tabHotLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabHotDark()
        {
            return tabHotDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTabSelectedBack()
        {
            return tabSelectedBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetCaptionText()
        {
            return captionText;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetDisabledBorder()
        {
            return disabledBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetPanelBorder()
        {
            return panelBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetPanelBorderLight()
        {
            return panelBorderLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetPanelBackDark()
        {
            return panelBackDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetPanelBackLight()
        {
            return panelBackLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetHeaderBorder()
        {
            return headerBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetHeaderBorderLight()
        {
            return headerBorderLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalTopLight()
        {
            return buttonNormalTopLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalTopDark()
        {
            return buttonNormalTopDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalBottomLight()
        {
            return buttonNormalBottomLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalBottomDark()
        {
            return buttonNormalBottomDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalInnerBorder()
        {
            return buttonNormalInnerBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonNormalBorder()
        {
            return buttonNormalBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledTopLight()
        {
            return buttonDisabledTopLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledTopDark()
        {
            return buttonDisabledTopDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledBorder()
        {
            return buttonDisabledBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledBottomLight()
        {
            return buttonDisabledBottomLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledBottomDark()
        {
            return buttonDisabledBottomDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonDisabledInnerBorder()
        {
            return buttonDisabledInnerBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonHotBack()
        {
            return buttonHotBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonHotHighlight()
        {
            return buttonHotHighlight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonHotInnerBorder()
        {
            return buttonHotInnerBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonHotBorder()
        {
            return buttonHotBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedTopLight()
        {
            return buttonPressedTopLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedTopDark()
        {
            return buttonPressedTopDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedBottom()
        {
            return buttonPressedBottom;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedInnerTop()
        {
            return buttonPressedInnerTop;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedInnerBottom()
        {
            return buttonPressedInnerBottom;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonPressedBorder()
        {
            return buttonPressedBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonCheckedLight()
        {
            return buttonCheckedLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetButtonCheckedDark()
        {
            return buttonCheckedDark;
        }

        /// <summary>
        /// The only getter whose result can change over the process: it returns the constructor
        /// value until the first SetStyle call that really changes the style, and ApplyStyle's
        /// value after that.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetFocusBorder()
        {
            return focusBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTextBoxBack()
        {
            return textBoxBack;
        }

        /// <summary>
        /// Returns the fixed transparentKey color; no other member reads or writes it after
        /// startup.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetTransparentKey()
        {
            return transparentKey;
        }

        /// <summary>
        /// Returns the named Color.White, not an ARGB-built white.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetWindowBack()
        {
            return windowBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetListSelectionBack()
        {
            return listSelectionBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemHotTop()
        {
            return itemHotTop;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemHotBottom()
        {
            return itemHotBottom;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemHotBorder()
        {
            return itemHotBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemSelectedTop()
        {
            return itemSelectedTop;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemSelectedMiddle()
        {
            return itemSelectedMiddle;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetItemSelectedBottom()
        {
            return itemSelectedBottom;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetListBorder()
        {
            return listBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetHighlightLight()
        {
            return highlightLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetHighlightDark()
        {
            return highlightDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetScrollBarBorder()
        {
            return scrollBarBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetScrollBarThumbLight()
        {
            return scrollBarThumbLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetScrollBarThumbDark()
        {
            return scrollBarThumbDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetScrollBarThumbBorder()
        {
            return scrollBarThumbBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetScrollBarTrack()
        {
            return scrollBarTrack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetProgressBorder()
        {
            return progressBorder;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetProgressLight()
        {
            return progressLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetProgressBack()
        {
            return progressBack;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetProgressDark()
        {
            return progressDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetSplitterLight()
        {
            return splitterLight;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetSplitterDark()
        {
            return splitterDark;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static System.Drawing.Color GetSplitterBorder()
        {
            return splitterBorder;
        }

        /// <summary>
        /// Returns ColorStyle.Default until SetStyle is first called with a different value.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static ColorStyle GetStyle()
        {
            return style;
        }

        /// <summary>
        /// Changes the shared style and refreshes the palette. Trace: at startup style is Default,
        /// so SetStyle(Default) does nothing. SetStyle(Alternate) stores Alternate and calls
        /// ApplyStyle, and GetFocusBorder then returns FromArgb(90, 157, 210). A second
        /// SetStyle(Alternate) is skipped. A later SetStyle(Default) differs again, so ApplyStyle
        /// runs once more and writes the same FromArgb(90, 157, 210).
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void SetStyle(ColorStyle value)
        {
            // The comparison keeps repeated calls with the current style from rewriting fields.
            // The field is assigned before ApplyStyle runs, so ApplyStyle sees the new style.
            if (style != value)
            {
                style = value;
                ApplyStyle();
            }
        }

        /// <summary>
        /// Rewrites only focusBorder and leaves every other color field as the static constructor
        /// set it. It writes the same color for either ColorStyle value, and it is reached only
        /// through SetStyle.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void ApplyStyle()
        {
            _ = style;
            focusBorder = System.Drawing.Color.FromArgb(90, 157, 210);
        }
    }
}
