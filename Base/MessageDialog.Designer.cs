using System;
using System.Windows.Forms;
using System.Drawing;

public sealed partial class MessageDialog : BaseForm
{
    public static Form CurrentDialog;

    private System.Windows.Forms.Label label_message;
    private System.Windows.Forms.LinkLabel linkLabel_yes;
    private System.Windows.Forms.LinkLabel linkLabel_no;
    private System.Windows.Forms.LinkLabel linkLabel_ok;
   
    private System.ComponentModel.IContainer components;

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.linkLabel_ok = new System.Windows.Forms.LinkLabel();
        this.label_message = new System.Windows.Forms.Label();
        this.linkLabel_yes = new System.Windows.Forms.LinkLabel();
        this.linkLabel_no = new System.Windows.Forms.LinkLabel();
        this.panel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.closeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.maximizeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.helpBox)).BeginInit();
        this.SuspendLayout();
        // 
        // titleLabel
        // 
        this.titleLabel.Size = new System.Drawing.Size(691, 18);
        this.titleLabel.Text = "Message";
        // 
        // panel
        // 
        this.panel.Controls.Add(this.linkLabel_no);
        this.panel.Controls.Add(this.linkLabel_yes);
        this.panel.Controls.Add(this.label_message);
        this.panel.Controls.Add(this.linkLabel_ok);
        this.panel.Size = new System.Drawing.Size(518, 98);
        // 
        // linkLabel_ok
        // 
        this.linkLabel_ok.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.linkLabel_ok.AutoSize = true;
        this.linkLabel_ok.Location = new System.Drawing.Point(248, 70);
        this.linkLabel_ok.Name = "linkLabel_ok";
        this.linkLabel_ok.Size = new System.Drawing.Size(22, 13);
        this.linkLabel_ok.TabIndex = 0;
        this.linkLabel_ok.TabStop = true;
        this.linkLabel_ok.Text = "OK";
        this.linkLabel_ok.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.Ok_LinkClicked);
        // 
        // label_message
        // 
        this.label_message.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left) 
        | System.Windows.Forms.AnchorStyles.Right)));
        this.label_message.AutoEllipsis = true;
        this.label_message.Location = new System.Drawing.Point(11, 20);
        this.label_message.Name = "label_message";
        this.label_message.Size = new System.Drawing.Size(494, 44);
        this.label_message.TabIndex = 1;
        this.label_message.Text = "message";
        this.label_message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        // 
        // linkLabel_yes
        // 
        this.linkLabel_yes.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.linkLabel_yes.AutoSize = true;
        this.linkLabel_yes.Location = new System.Drawing.Point(217, 70);
        this.linkLabel_yes.Name = "linkLabel_yes";
        this.linkLabel_yes.Size = new System.Drawing.Size(25, 13);
        this.linkLabel_yes.TabIndex = 3;
        this.linkLabel_yes.TabStop = true;
        this.linkLabel_yes.Text = "Yes";
        this.linkLabel_yes.Visible = false;
        this.linkLabel_yes.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.Yes_LinkClicked);
        // 
        // linkLabel_no
        // 
        this.linkLabel_no.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
        this.linkLabel_no.AutoSize = true;
        this.linkLabel_no.Location = new System.Drawing.Point(276, 70);
        this.linkLabel_no.Name = "linkLabel_no";
        this.linkLabel_no.Size = new System.Drawing.Size(21, 13);
        this.linkLabel_no.TabIndex = 4;
        this.linkLabel_no.TabStop = true;
        this.linkLabel_no.Text = "No";
        this.linkLabel_no.Visible = false;
        this.linkLabel_no.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.No_LinkClicked);
        // 
        // MessageDialog
        // 
        this.AcceptButton = this.linkLabel_ok;
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.CancelButton = this.linkLabel_no;
        this.ClientSize = new System.Drawing.Size(518, 98);
        this.Name = "CustomMessageBox";
        this.ShowIcon = false;
        this.ShowInTaskbar = false;
        this.Text = "CustomMessageBox";
        this.Shown += new System.EventHandler(this.MessageDialog_Shown);
        this.TextChanged += new System.EventHandler(this.MessageDialog_TextChanged);
        this.panel.ResumeLayout(false);
        this.panel.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)(this.closeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.maximizeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.minimizeBox)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.helpBox)).EndInit();
        this.ResumeLayout(false);

    }

}
