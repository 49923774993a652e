namespace alveRa
{
    partial class alveRa
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.ContextMenu1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.SwitchCurrencyPairMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.ResetChart = new System.Windows.Forms.ToolStripMenuItem();
            this.ContextMenu1.SuspendLayout();
            this.SuspendLayout();
            // 
            // ContextMenu1
            // 
            this.ContextMenu1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SwitchCurrencyPairMenu,
            this.ResetChart});
            this.ContextMenu1.Name = "contextMenuStrip1";
            this.ContextMenu1.Size = new System.Drawing.Size(162, 48);
            // 
            // SwitchCurrencyPairMenu
            // 
            this.SwitchCurrencyPairMenu.Name = "SwitchCurrencyPairMenu";
            this.SwitchCurrencyPairMenu.Size = new System.Drawing.Size(161, 22);
            this.SwitchCurrencyPairMenu.Text = "Switch Instrument";
            // 
            // ResetChart
            // 
            this.ResetChart.Name = "ResetChart";
            this.ResetChart.Size = new System.Drawing.Size(161, 22);
            this.ResetChart.Text = "Reset Chart";
            // 
            // alveRa
            // 
            this.ContextMenuStrip = this.ContextMenu1;
            this.ContextMenu1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
