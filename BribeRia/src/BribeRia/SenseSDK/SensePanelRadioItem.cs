using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using BribeRia.SenseSDK.DrawingCE;
using Microsoft.Drawing;
using static BribeRia.SenseSDK.SenseListControl;

namespace BribeRia.SenseSDK
{
    /// <summary>
    /// This class does not derive from Control, so its On... methods are plain public calls that
    /// the owner makes with item-relative coordinates. They are not overrides, and no window
    /// message reaches them by itself.
    /// </summary>
    public class SensePanelRadioItem : ISenseListItem
    {
        /// <summary>
        /// The clicked item arrives as object, so handlers must cast it back to
        /// SensePanelRadioItem.
        /// </summary>
        public delegate void ClickEventHandler(object item);
        public event ClickEventHandler OnClick;

        string primaryText, secondaryText;
        bool enabled = true, showSeparator = true, buttonAnimation;
        Image thumbnail;
        IImage iThumbnail;
        ItemStatus status = ItemStatus.UncheckedOff;
        
        public void Dispose()
        {
        }

        void setThumbnail(Image Value)
        {
            thumbnail = Value;
            RequestAction?.Invoke(this);
        }

        void setIThumbnail(IImage Value)
        {
            iThumbnail = Value;
            RequestAction?.Invoke(this);
        }

        void setButtonAnimation(bool value)
        {
            buttonAnimation = value;
        }

        /// <summary>
        /// Thumbnail, IThumbnail and ButtonAnimation route their setters through the private set
        /// methods above. ButtonAnimation is kept for callers; the plain look switches at once.
        /// Children are kept with the item; the list does not draw them.
        /// </summary>
        public bool ButtonAnimation { get => buttonAnimation; set => setButtonAnimation(value); }
        public List<ISenseListItem> Children { get; set; }
        public Rectangle ClientRectangle { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; RequestAction?.Invoke(this); } }
        public string GroupName { get; set; }
        public int Height { get; set; } = 40;
        public int Index { get; set; }
        public IImage IThumbnail { get => iThumbnail; set => setIThumbnail(value); }
        /// <summary>
        /// When true (the default) a tap anywhere on the item checks it, else only on the button.
        /// </summary>
        public bool ProcessEntireButton { get; set; } = true;
        public string PrimaryText { get => primaryText; set { primaryText = value; RequestAction?.Invoke(this); } }
        public string SecondaryText { get => secondaryText; set { secondaryText = value; RequestAction?.Invoke(this); } }
        public bool ShowSeparator { get => showSeparator; set { showSeparator = value; RequestAction?.Invoke(this); } }
        /// <summary>
        /// Status uses type ItemStatus, the same type that StatusEventHandler passes to its subscribers.
        /// Checking the item unchecks the other radio items of its GroupName in the same list.
        /// </summary>
        public ItemStatus Status
        {
            get => status;
            set
            {
                if (status == value)
                    return;
                status = value;
                var list = RequestParent?.Invoke(this);
                if (value == ItemStatus.CheckedOn && list != null)
                    foreach (var other in list.Items.OfType<SensePanelRadioItem>().Where(r => r != this && r.GroupName == GroupName))
                        other.Status = ItemStatus.UncheckedOff;
                RequestAction?.Invoke(this);
                OnStatusChanged?.Invoke(this, value);
            }
        }
        public object Tag { get; set; }
        public Image Thumbnail { get => thumbnail; set => setThumbnail(value); }
        public int Width { get; set; }

        Rectangle Button(Rectangle r) => SensePanelItemBase.Box(r, 20, 20);

        public void OnHandleCreated()
        {
        }

        public void OnHandleDisposed()
        {
        }

        public void OnGotFocus(int x, int y)
        {
        }

        public void OnLostFocus(int x, int y)
        {
        }

        /// <summary>
        /// RequireFullPaint is passed by ref so the item can tell the caller that a full repaint is
        /// needed rather than a partial one.
        /// </summary>
        public void OnMouseDown(int x, int y, ref bool RequireFullPaint)
        {
        }

        public void OnMouseUp(int x, int y)
        {
            if (!Enabled)
                return;
            if (ProcessEntireButton || Button(new Rectangle(0, 0, Width, Height)).Contains(x, y))
                Status = ItemStatus.CheckedOn;
            OnClick?.Invoke(this);
        }

        public void OnMouseMove(int x, int y)
        {
        }

        public void OnRender(Graphics g)
        {
            var r = ClientRectangle;
            var thumb = new Rectangle(r.X + 4, r.Y + 4, r.Height - 8, r.Height - 8);
            Sense.SenseImage.DrawPanelThumbnailImage(g, thumbnail, thumb);
            Sense.SenseImage.DrawPanelThumbnailIImage(g, iThumbnail, thumb);
            SensePanelItemBase.DrawTexts(g, r, PrimaryText, SecondaryText, true, !Enabled, thumbnail != null || iThumbnail != null);
            bool on = Status == ItemStatus.CheckedOn;
            SensePanelItemBase.DrawAt(g, Button(r), d => Sense.SenseImage.DrawRadioControlDesignerImage(d, on, true));
            if (ShowSeparator)
                Sense.SenseImage.DrawPanelSeparatorImage(g, r);
        }

        public void OnResize()
        {
        }

        /// <summary>
        /// Whether the item is the checked one of its group.
        /// </summary>
        public enum ItemStatus
        {
            CheckedOn,
            UncheckedOff
        }

        /// <summary>
        /// The handler receives the item as object together with its new ItemStatus status.
        /// </summary>
        public delegate void StatusEventHandler(object item, ItemStatus status);
        public event StatusEventHandler OnStatusChanged;

        public event RequestActionHandler RequestAction;

        public event RequestParentHandler RequestParent;
    }
}
