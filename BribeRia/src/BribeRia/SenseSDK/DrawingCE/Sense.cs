using System.Windows.Forms;
using System.Drawing;
using System.Resources;

namespace BribeRia.SenseSDK.DrawingCE
{
    /// <summary>
    /// Custom drawing and layered window library.
    /// </summary>
    public sealed class Sense
    {
        #region Fonts
        /// <summary>
        /// Sense font helper functions.
        /// </summary>
        public sealed class SenseFont
        {
            /// <summary>
            /// SenseFont keeps no instance state. Every helper below is static and draws onto the
            /// Graphics the caller passes, so an instance adds nothing those calls need. The
            /// Rectangle arguments are structs passed by value, so a helper cannot move or resize
            /// the caller's rectangle.
            /// </summary>
            public SenseFont()
            {
            }

            /// <summary>
            /// Draw the specified text using control specific sizes and colors.
            /// </summary>
            /// <param name="g"></param>
            /// <param name="Text"></param>
            /// <param name="TextRectangle"></param>
            /// <param name="IsFocused"></param>
            public static void DrawControlText(Graphics g, string Text, Rectangle TextRectangle,
                bool IsFocused)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.TextColor(IsFocused, false));
            }

            /// <summary>
            /// Draw the specified text using Label sizes and colors.
            /// </summary>
            /// <param name="g"></param>
            /// <param name="Text"></param>
            /// <param name="TextRectangle"></param>
            /// <param name="HorizontalAlignment"></param>
            /// <param name="IsMultiLine">Specifies if the string contains multiple lines. Text will be drawn differently
            /// if the text occupies uses multiple lines.</param>
            public static void DrawLabelControlText(Graphics g, string Text, Rectangle TextRectangle,
                HorizontalAlignment HorizontalAlignment, bool IsMultiLine)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.Fore, 12, false, HorizontalAlignment, IsMultiLine);
            }

            /// <summary>
            /// Draws the header control's text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            /// <param name="Text">Text to draw.</param>
            public static void DrawMessageBoxCaptionText(Graphics g, string Text, Rectangle TextRectangle)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.Fore, 14, true, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws the header control's text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            /// <param name="Text">Text to draw.</param>
            public static void DrawHeaderControlText(Graphics g, string Text, Rectangle TextRectangle)
            {
                SenseHelper.Text(g, Text, Rectangle.Inflate(TextRectangle, -6, 0), SenseHelper.Back, 13, true, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws a divider panel item's text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">Text to draw.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            public static void DrawPanelDividerText(Graphics g, string Text, Rectangle TextRectangle)
            {
                SenseHelper.Text(g, Text, Rectangle.Inflate(TextRectangle, -6, 0), SenseHelper.Back, 11, true, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws a panel item's text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">Text to draw.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            /// <param name="Disabled">Indicates whehter the text should be drawn in a disabled fashion.</param>
            public static void DrawPanelNumericText(Graphics g, string Text, Rectangle TextRectangle,
                bool Disabled)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.TextColor(false, Disabled), 12, true);
            }

            /// <summary>
            /// Draws a panel item's primary text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">Text to draw.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            /// <param name="ItemHeight">Height of item.</param>
            /// <param name="ItemWidth">Width of item.</param>
            /// <param name="ThumbnailVisible">Indicates whether the thumbnail is visible</param>
            /// <param name="PairedStatus">Indicates whether the item is paired to a button/status control.</param>
            /// <param name="Disabled">Indicates whether the item is disabled.</param>
            public static void DrawPanelPrimaryText(Graphics g, string Text, Rectangle TextRectangle,
                int ItemHeight, int ItemWidth, bool ThumbnailVisible, bool PairedStatus, bool Disabled)
            {
                SenseHelper.Text(g, Text, SenseHelper.TextArea(TextRectangle, ItemHeight, ItemWidth, ThumbnailVisible,
                    PairedStatus), SenseHelper.TextColor(false, Disabled), 12, false, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws a panel item's secondary text.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">Text to draw.</param>
            /// <param name="TextRectangle">Text rectangle.</param>
            /// <param name="ItemHeight">Height of item.</param>
            /// <param name="ItemWidth">Width of item.</param>
            /// <param name="ThumbnailVisible">Indicates whether the thumbnail is visible</param>
            /// <param name="PairedStatus">Indicates whether the item is paired to a button/status control.</param>
            /// <param name="Disabled">Indicates whether the item is disabled.</param>
            public static void DrawPanelSecondaryText(Graphics g, string Text, Rectangle TextRectangle,
                int ItemHeight, int ItemWidth, bool ThumbnailVisible, bool PairedStatus, bool Disabled)
            {
                SenseHelper.Text(g, Text, SenseHelper.TextArea(TextRectangle, ItemHeight, ItemWidth, ThumbnailVisible,
                    PairedStatus), Disabled ? Color.Silver : Color.DimGray, 11, false, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws the text inside the Numeric control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawNumericControlText(Graphics g, string Text, Rectangle TextRectangle,
                    bool IsFocused)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.TextColor(IsFocused, false),
                    System.Math.Max(8, TextRectangle.Height / 2), true);
            }

            /// <summary>
            /// Draws the text inside the Numeric control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawNumericFSControlText(Graphics g, string Text, Rectangle TextRectangle,
                    bool IsFocused)
            {
                DrawNumericControlText(g, Text, TextRectangle, IsFocused);
            }

            /// <summary>
            /// Draws the text inside the OnOff control during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawOnOffControlDesignerText(Graphics g, Rectangle TextRectangle, bool IsFocused)
            {
                DrawOnOffControlText(g, TextRectangle, IsFocused, false);
            }

            /// <summary>
            /// Draws the text inside the OnOff control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawOnOffControlText(Graphics g, Rectangle TextRectangle, bool IsFocused, bool selected)
            {
                SenseHelper.Text(g, selected ? "ON" : "OFF", TextRectangle, SenseHelper.TextColor(IsFocused, false), 12, true);
            }

            /// <summary>
            /// Draws the text inside the OnOff panel control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawOnOffPanelText(Graphics g, Rectangle TextRectangle, bool IsFocused, bool selected)
            {
                SenseHelper.Text(g, selected ? "ON" : "OFF", TextRectangle, selected ? SenseHelper.Back : SenseHelper.Fore, 11, true);
            }

            /// <summary>
            /// Draws the text inside the Combo panel control label.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawComboPanelLabelText(Graphics g, string Text, Rectangle TextRectangle,
                bool IsFocused)
            {
                SenseHelper.Text(g, Text, TextRectangle, Color.DimGray, 11, IsFocused, HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws the text inside the Textbox panel control label.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsFocused">Whether the control is focused.</param>
            public static void DrawTextboxPanelLabelText(Graphics g, string Text, Rectangle TextRectangle,
                bool IsFocused)
            {
                DrawComboPanelLabelText(g, Text, TextRectangle, IsFocused);
            }

            /// <summary>
            /// Draws the text inside the Button control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            /// <param name="IsDown">Whether the button is being pressed down.</param>
            public static void DrawButtonControlText(Graphics g, string Text, Rectangle TextRectangle,
                bool IsDown, bool IsFocused)
            {
                if (IsDown)
                    TextRectangle.Offset(1, 1);
                DrawControlText(g, Text, TextRectangle, IsFocused);
            }

            /// <summary>
            /// Draws the text inside the Combo control.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            public static void DrawComboControlText(Graphics g, string Text, Rectangle TextRectangle,
                    bool TextFocused, bool TextDroppedDown)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.TextColor(TextFocused || TextDroppedDown, false), 12, false,
                    HorizontalAlignment.Left);
            }

            /// <summary>
            /// Draws the text inside the Combo's drop-down list.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Text">String to draw.</param>
            /// <param name="TextRectangle">Area to occupy.</param>
            public static void DrawComboControlDropdownText(Graphics g, string Text, Rectangle TextRectangle,
                    bool Disabled)
            {
                SenseHelper.Text(g, Text, TextRectangle, SenseHelper.TextColor(false, Disabled), 12, false, HorizontalAlignment.Left);
            }
        }
        #endregion

        #region Images

        /// <summary>
        /// Sense image helper functions
        /// </summary>
        public sealed class SenseImage
        {
            /// <summary>
            /// SenseImage is static-only like SenseFont. DrawHeaderControlImage and
            /// DrawPanelDividerImage take a height and a vertical offset, not a rectangle. The
            /// thumbnail helper comes in two forms: one takes a System.Drawing Image and one takes
            /// the COM IImage declared in Microsoft.Drawing.
            /// </summary>
            public SenseImage()
            {
            }
            /// <summary>
            /// Draws a transparent image on the specified area.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="Image">Image to draw.</param>
            /// <param name="ImageRectangle">Area to occupy.</param>
            public static void DrawTransparentImage(Graphics g, Image Image, Rectangle ImageRectangle)
            {
                if (Image == null)
                    return;
                // The colour of the top-left pixel is drawn transparent.
                using (var attributes = new System.Drawing.Imaging.ImageAttributes())
                {
                    if (Image is Bitmap bitmap)
                        attributes.SetColorKey(bitmap.GetPixel(0, 0), bitmap.GetPixel(0, 0));
                    g.DrawImage(Image, ImageRectangle, 0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, attributes);
                }
            }

            /// <summary>
            /// Draws background image for the header control during design.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawHeaderControlDesignerImage(Graphics g, Rectangle ItemRectangle)
            {
                DrawHeaderControlImage(g, ItemRectangle.Height, ItemRectangle.Top);
            }

            /// <summary>
            /// Draws background image for the header control.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ItemHeight">Header height.</param>
            /// <param name="ItemPosition">Header top offset.</param>
            public static void DrawHeaderControlImage(Graphics g, int ItemHeight, int ItemPosition)
            {
                SenseHelper.Band(g, SenseHelper.Dark, ItemHeight, ItemPosition);
            }

            /// <summary>
            /// Draws scroll indicator images around the parent panel control.
            /// </summary>
            /// <param name="g">Graphics for drawing the arrows.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawScrollIndicator(Graphics g, Rectangle ItemRectangle)
            {
                SenseHelper.Fill(g, Color.FromArgb(160, SenseHelper.Line), ItemRectangle);
            }

            /// <summary>
            /// Draws a panel item's item selected image.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawPanelItemSelectedImage(Graphics g, Rectangle ItemRectangle)
            {
                SenseHelper.Fill(g, SenseHelper.Highlight, ItemRectangle);
            }

            /// <summary>
            /// Draws a panel item's divider image.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ItemHeight">Item height.</param>
            /// <param name="ItemPosition">Item position.</param>
            public static void DrawPanelDividerImage(Graphics g, int ItemHeight, int ItemPosition)
            {
                SenseHelper.Band(g, SenseHelper.Line, ItemHeight, ItemPosition);
            }

            /// <summary>
            /// Draws a panel item's thumbnail image.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ImageSource">Thumbnail image object.</param>
            /// <param name="ImageRectangle">Thumbnail area.</param>
            public static void DrawPanelThumbnailImage(Graphics g, Image ImageSource, Rectangle ImageRectangle)
            {
                DrawTransparentImage(g, ImageSource, ImageRectangle);
            }

            /// <summary>
            /// Draws a panel item's thumbnail image.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ImageSource">Thumbnail image object.</param>
            /// <param name="ImageRectangle">Thumbnail area.</param>
            public static void DrawPanelThumbnailIImage(Graphics g, Microsoft.Drawing.IImage ImageSource, Rectangle ImageRectangle)
            {
                if (ImageSource == null)
                    return;
                // The native call reads the rectangle as left, top, right, bottom.
                var bounds = new Rectangle(ImageRectangle.Left, ImageRectangle.Top, ImageRectangle.Right, ImageRectangle.Bottom);
                System.IntPtr hdc = g.GetHdc();
                try
                {
                    ImageSource.Draw(hdc, ref bounds, System.IntPtr.Zero);
                }
                finally
                {
                    g.ReleaseHdc(hdc);
                }
            }

            /// <summary>
            /// Draws the radio item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="IsChecked">Whether the item is checked.</param>
            public static void DrawRadioControlDesignerImage(Graphics g, bool IsChecked, bool ParentRenderer)
            {
                if (!ParentRenderer)
                    g.Clear(Color.White);
                g.FillEllipse(Brushes.White, 1, 1, 18, 18);
                g.DrawEllipse(Pens.Gray, 1, 1, 18, 18);
                if (IsChecked)
                    g.FillEllipse(Brushes.Black, 6, 6, 9, 9);
            }

            /// <summary>
            /// Draws the checkbox item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="IsChecked">Whether the item is checked.</param>
            public static void DrawCheckboxControlDesignerImage(Graphics g, bool IsChecked, bool ParentRenderer)
            {
                if (!ParentRenderer)
                    g.Clear(Color.White);
                SenseHelper.Box(g, new Rectangle(1, 1, 19, 19), SenseHelper.Back, SenseHelper.Line);
                if (IsChecked)
                    using (var pen = new Pen(Color.Black, 2))
                        g.DrawLines(pen, new[] { new Point(5, 10), new Point(9, 14), new Point(15, 5) });
            }

            /// <summary>
            /// Draws the numeric item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="IsFocused">Whether the item is focused.</param>
            public static void DrawNumericControlDesignerImage(Graphics g, Rectangle ItemRectangle,
                bool IsFocused)
            {
                DrawNumericControlImage(g, ItemRectangle, false, IsFocused, false);
            }

            /// <summary>
            /// Draws the numeric item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="IsFocused">Whether the item is focused.</param>
            public static void DrawNumericFSControlDesignerImage(Graphics g, Rectangle ItemRectangle,
                bool IsFocused)
            {
                DrawNumericFSControlImage(g, ItemRectangle, false, IsFocused, false);
            }

            /// <summary>
            /// Draws the numeric item control's image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Expanded">Whether the item is expanded.</param>
            /// <param name="IsFocused">Whether the item is focused.</param>
            /// <param name="PairedFocus">Whether the paired panel item has focus.</param>
            public static void DrawNumericControlImage(Graphics g, Rectangle ItemRectangle,
                bool Expanded, bool IsFocused, bool PairedFocus)
            {
                SenseHelper.Box(g, ItemRectangle, Expanded ? SenseHelper.Pressed : SenseHelper.Back,
                    SenseHelper.Border(IsFocused || PairedFocus));
                int h = ItemRectangle.Height / 4;
                Rectangle r = new Rectangle(ItemRectangle.X, ItemRectangle.Y + h / 2, ItemRectangle.Width, h / 2);
                SenseHelper.Arrow(g, r, true, SenseHelper.Line);
                r.Y = ItemRectangle.Bottom - h;
                SenseHelper.Arrow(g, r, false, SenseHelper.Line);
            }

            /// <summary>
            /// Draws the numeric item control's image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Expanded">Whether the item is expanded.</param>
            /// <param name="IsFocused">Whether the item is focused.</param>
            /// <param name="PairedFocus">Whether the paired panel item has focus.</param>
            public static void DrawNumericFSControlImage(Graphics g, Rectangle ItemRectangle,
                bool Expanded, bool IsFocused, bool PairedFocus)
            {
                DrawNumericControlImage(g, ItemRectangle, Expanded, IsFocused, PairedFocus);
            }

            /// <summary>
            /// Draws the OnOff item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Focused">Whether the item is focused.</param>
            /// <param name="ParentRenderer">Is rendered by parent control?</param>
            public static void DrawOnOffControlDesignerImage(Graphics g, Rectangle ItemRectangle,
                bool Focused, bool ParentRenderer)
            {
                DrawOnOffControlImage(g, ItemRectangle, Focused, ParentRenderer, false);
            }

            /// <summary>
            /// Draws the OnOff item control's image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Focused">Whether the item is focused.</param>
            /// <param name="ParentRenderer">Is rendered by parent control?</param>
            /// <param name="Selected">Whether the item is selected.</param>
            public static void DrawOnOffControlImage(Graphics g, Rectangle ItemRectangle,
                bool Focused, bool ParentRenderer, bool Selected)
            {
                if (!ParentRenderer)
                    g.Clear(Color.White);
                SenseHelper.Box(g, ItemRectangle, Selected ? SenseHelper.On : SenseHelper.Light, SenseHelper.Border(Focused));
            }

            /// <summary>
            /// Draws the numeric item control's image state.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Disabled">Whether the item is enabled.</param>
            /// <param name="ItemFocused">Whether the item has focus.</param>
            public static void DrawPanelNumericImageState(Graphics g, Rectangle ItemRectangle,
                bool Disabled, bool ItemFocused)
            {
                int w = ItemRectangle.Width / 3;
                Color line = SenseHelper.Border(ItemFocused), ink = Disabled ? Color.Silver : SenseHelper.Fore;
                var minus = new Rectangle(ItemRectangle.X, ItemRectangle.Y, w, ItemRectangle.Height);
                var plus = new Rectangle(ItemRectangle.Right - w, ItemRectangle.Y, w, ItemRectangle.Height);
                SenseHelper.Box(g, ItemRectangle, SenseHelper.Back, line);
                SenseHelper.Box(g, minus, SenseHelper.Light, line);
                SenseHelper.Box(g, plus, SenseHelper.Light, line);
                SenseHelper.Text(g, "-", minus, ink, 16, true);
                SenseHelper.Text(g, "+", plus, ink, 16, true);
            }

            /// <summary>
            /// Draws a panel item's separator image.
            /// </summary>
            /// <param name="g">Graphics for drawing.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawPanelSeparatorImage(Graphics g, Rectangle ItemRectangle)
            {
                g.DrawLine(Pens.Gainsboro, ItemRectangle.Left, ItemRectangle.Bottom - 1, ItemRectangle.Right, ItemRectangle.Bottom - 1);
            }

            /// <summary>
            /// Draws the button control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawButtonControlDesignerImage(Graphics g, Rectangle ItemRectangle)
            {
                DrawButtonControlImage(g, ItemRectangle, false, false, false);
            }

            /// <summary>
            /// Draws the button control's image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            /// <param name="Pressed">Whether the item is pressed.</param>
            /// <param name="ParentRenderer">Is rendered by parent control?</param>
            /// <param name="PairedFocus">Whether the paired panel item has focus.</param>
            public static void DrawButtonControlImage(Graphics g, Rectangle ItemRectangle,
                bool Pressed, bool ParentRenderer, bool PairedFocus)
            {
                SenseHelper.Box(g, ItemRectangle, Pressed ? SenseHelper.Pressed : Color.WhiteSmoke, SenseHelper.Border(PairedFocus));
            }

            /// <summary>
            /// Draws the Combo item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawComboControlDesignerImage(Graphics g, Rectangle ItemRectangle)
            {
                DrawDropdownControlImage(g, ItemRectangle);
            }

            /// <summary>
            /// Draws the Combo item control's drop-down image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawDropdownControlImage(Graphics g, Rectangle ItemRectangle)
            {
                SenseHelper.Box(g, ItemRectangle, SenseHelper.Back, SenseHelper.Line);
                int h = ItemRectangle.Height;
                SenseHelper.Arrow(g, new Rectangle(ItemRectangle.Right - h, ItemRectangle.Y + h * 2 / 5, h, h / 4), false, SenseHelper.Fore);
            }

            /// <summary>
            /// Draws the Textbox item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawTextboxControlDesignerImage(Graphics g, Rectangle ItemRectangle)
            {
                SenseHelper.Box(g, ItemRectangle, SenseHelper.Back, SenseHelper.Line);
            }

            /// <summary>
            /// Draws the Trackbar item control's image during design mode.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawTrackbarControlDesignerImage(Graphics g, Rectangle ItemRectangle,
                bool IsFocused, int Value)
            {
                DrawTrackbarControlImageBase(g, ItemRectangle, IsFocused);
                Rectangle bar = Rectangle.Inflate(ItemRectangle, 0, -ItemRectangle.Height / 4);
                bar.Width = bar.Width * Value / 100;
                SenseHelper.Box(g, bar, SenseHelper.Line, SenseHelper.Line);
            }

            /// <summary>
            /// Draws the Trackbar item control's base image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawTrackbarControlImageBase(Graphics g, Rectangle ItemRectangle,
                bool IsFocused)
            {
                SenseHelper.Box(g, Rectangle.Inflate(ItemRectangle, 0, -ItemRectangle.Height / 4), SenseHelper.Back,
                    SenseHelper.Border(IsFocused));
            }

            /// <summary>
            /// Draws the Panel Trackbar item control's base image.
            /// </summary>
            /// <param name="g">Drawing graphics.</param>
            /// <param name="ItemRectangle">Item area.</param>
            public static void DrawPanelTrackbarImageBase(Graphics g, Rectangle ItemRectangle,
                bool IsFocused)
            {
                SenseHelper.Box(g, ItemRectangle, SenseHelper.Light, SenseHelper.Border(IsFocused));
            }

        }
        #endregion

        #region AboutBox
        /// <summary>
        /// Sense functions related to the About Box.
        /// </summary>
        public sealed class SenseAboutBox
        {
            /// <summary>
            /// This class declares no members besides this constructor.
            /// </summary>
            public SenseAboutBox()
            {
            }
        }
        #endregion

        #region MessageBox
        /// <summary>
        /// Sense functions related to the message box.
        /// </summary>
        public sealed class SenseMessageBox
        {
            /// <summary>
            /// This class declares no members besides this constructor.
            /// </summary>
            public SenseMessageBox()
            {
            }
        }
        #endregion

        #region NumericBox
        /// <summary>
        /// Sense functions related to the NumericBox.
        /// </summary>
        public sealed class SenseNumericBox
        {
            /// <summary>
            /// This class declares no members besides this constructor.
            /// </summary>
            public SenseNumericBox()
            {
            }
        }
        #endregion
    }
}
