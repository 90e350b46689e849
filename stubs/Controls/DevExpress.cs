// Stand-ins for the DevExpress XtraEditors controls that the SCADA screens use (LabelControl,
// TextEdit, ComboBoxEdit, SimpleButton, ToggleSwitch), with the members the designers and forms
// call. They are ordinary Windows Forms controls; no DevExpress code is in them.
namespace DevExpress.Utils
{
    using System.Drawing;
    using System.Drawing.Drawing2D;

    public enum HorzAlignment
    {
        Default,
        Near,
        Center,
        Far
    }

    public class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
    }

    public class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        /// <summary>
        /// GradientMode and Image are stored but ApplyTo never uses them, so this stub draws no
        /// gradient or appearance image, unlike DevExpress.
        /// </summary>
        public LinearGradientMode GradientMode { get; set; }
        public Image Image { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();

        /// <summary>Gives the control the colours and font whose Use option is set.</summary>
        internal void ApplyTo(System.Windows.Forms.Control control)
        {
            if (Options.UseBackColor && !BackColor.IsEmpty)
            {
                control.BackColor = BackColor;
            }
            if (Options.UseForeColor && !ForeColor.IsEmpty)
            {
                control.ForeColor = ForeColor;
            }
            if (Options.UseFont && Font != null)
            {
                control.Font = Font;
            }
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    using System.Collections.Generic;

    public enum BorderStyles
    {
        Default,
        NoBorder,
        Simple,
        Flat,
        HotFlat,
        UltraFlat,
        Style3D
    }

    public enum ButtonPredefines
    {
        Ellipsis,
        Down,
        Combo
    }

    public class EditorButton
    {
        public EditorButton(ButtonPredefines kind)
        {
            Kind = kind;
        }

        public ButtonPredefines Kind { get; }
    }

    public class EditorButtonCollection : List<EditorButton>
    {
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using System;
    using System.ComponentModel;
    using DevExpress.Utils;
    using DevExpress.XtraEditors.Controls;

    /// <summary>An editor's settings (its Properties); the owner applies them when its handle is made.</summary>
    public class RepositoryItem : ISupportInitialize
    {
        /// <summary>
        /// In this stub, Appearance reaches the control only through ApplyTo when the handle is
        /// created, so later changes have no effect until a new handle is made; DevExpress editors
        /// repaint when their Appearance changes.
        /// </summary>
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public BorderStyles BorderStyle { get; set; }
        public bool AutoHeight { get; set; } = true;

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
    }

    public class RepositoryItemComboBox : RepositoryItemTextEdit
    {
        internal RepositoryItemComboBox(ComboBoxEdit owner)
        {
            Items = new ComboBoxItemCollection(owner);
        }

        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public ComboBoxItemCollection Items { get; }
    }

    /// <summary>The items of a ComboBoxEdit's drop-down.</summary>
    public class ComboBoxItemCollection
    {
        private readonly ComboBoxEdit owner;

        internal ComboBoxItemCollection(ComboBoxEdit owner)
        {
            this.owner = owner;
        }

        public int Count => owner.Items.Count;

        public object this[int index] => owner.Items[index];

        public void AddRange(object[] items)
        {
            owner.Items.AddRange(items);
            owner.SelectByText();
        }

        public void Add(object item)
        {
            owner.Items.Add(item);
            owner.SelectByText();
        }

        public void Clear()
        {
            owner.Items.Clear();
        }
    }

    public class RepositoryItemToggleSwitch : RepositoryItem
    {
        public string OnText { get; set; } = "On";
        public string OffText { get; set; } = "Off";
        public HorzAlignment GlyphAlignment { get; set; }
        public string AccessibleName { get; set; }
        public string AccessibleDescription { get; set; }
    }
}

namespace DevExpress.XtraEditors
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;
    using DevExpress.Utils;
    using DevExpress.XtraEditors.Repository;

    public class LabelControl : Label
    {
        public LabelControl()
        {
            AutoSize = true;
        }
    }

    public class TextEdit : TextBox
    {
        public RepositoryItemTextEdit Properties { get; } = new RepositoryItemTextEdit();

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Properties.Appearance.ApplyTo(this);
        }
    }

    public class ComboBoxEdit : ComboBox
    {
        private string text = "";

        public ComboBoxEdit()
        {
            Properties = new RepositoryItemComboBox(this);
        }

        public RepositoryItemComboBox Properties { get; }

        /// <summary>Setting the text selects the item that matches it, also when the items come later.</summary>
        public override string Text
        {
            get { return base.Text; }
            set
            {
                text = value ?? "";
                base.Text = text;
                SelectByText();
            }
        }

        internal void SelectByText()
        {
            int index = FindStringExact(text);
            if (index >= 0 && SelectedIndex != index)
            {
                SelectedIndex = index;
            }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (SelectedIndex >= 0)
            {
                text = Items[SelectedIndex].ToString();
            }
            base.OnSelectedIndexChanged(e);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Properties.Appearance.ApplyTo(this);
        }
    }

    public class SimpleButton : Button
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Appearance.ApplyTo(this);
        }
    }

    /// <summary>A switch that shows OnText or OffText; a click toggles IsOn and raises Toggled.</summary>
    public class ToggleSwitch : Control
    {
        private bool isOn;

        public ToggleSwitch()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
        }

        public event EventHandler Toggled;

        public RepositoryItemToggleSwitch Properties { get; } = new RepositoryItemToggleSwitch();

        public bool IsOn
        {
            get { return isOn; }
            set
            {
                if (isOn != value)
                {
                    isOn = value;
                    Invalidate();
                    Toggled?.Invoke(this, EventArgs.Empty);
                }
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Properties.Appearance.ApplyTo(this);
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            IsOn = !IsOn;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int knob = Math.Min(ClientSize.Height, ClientSize.Width / 3);
            // The track is always drawn at the left with the text after it, and
            // Properties.GlyphAlignment is ignored; in DevExpress that setting moves the switch
            // relative to its text.
            Rectangle track = new Rectangle(0, 0, knob * 2, knob - 1);
            e.Graphics.FillRectangle(isOn ? Brushes.LimeGreen : Brushes.DarkGray, track);
            e.Graphics.FillRectangle(Brushes.White, new Rectangle(isOn ? knob + 2 : 2, 2, knob - 4, knob - 5));
            Rectangle label = new Rectangle(track.Right + 4, 0, ClientSize.Width - track.Right - 4, ClientSize.Height);
            TextRenderer.DrawText(e.Graphics, isOn ? Properties.OnText : Properties.OffText, Font, label, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
    }
}
