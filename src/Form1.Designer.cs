namespace CPUScheduling
{
    partial class Form1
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.groupBoxAlgorithm = new System.Windows.Forms.GroupBox();
            this.comboBoxAlgorithm = new System.Windows.Forms.ComboBox();
            this.labelQuantum = new System.Windows.Forms.Label();
            this.numericUpDownQuantum = new System.Windows.Forms.NumericUpDown();
            this.groupBoxJob = new System.Windows.Forms.GroupBox();
            this.labelArrival = new System.Windows.Forms.Label();
            this.numericUpDownArrival = new System.Windows.Forms.NumericUpDown();
            this.labelBurst = new System.Windows.Forms.Label();
            this.numericUpDownBurst = new System.Windows.Forms.NumericUpDown();
            this.labelPriority = new System.Windows.Forms.Label();
            this.numericUpDownPriority = new System.Windows.Forms.NumericUpDown();
            this.buttonAdd = new System.Windows.Forms.Button();
            this.buttonClear = new System.Windows.Forms.Button();
            this.dataGridViewJobs = new System.Windows.Forms.DataGridView();
            this.columnJob = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnArrival = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnBurst = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnPriority = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnStart = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnFinish = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnWaiting = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnTurnaround = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnPercent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.groupBoxReadyQueue = new System.Windows.Forms.GroupBox();
            this.listBoxReadyQueue = new System.Windows.Forms.ListBox();
            this.panelGantt = new System.Windows.Forms.Panel();
            this.buttonStart = new System.Windows.Forms.Button();
            this.buttonStop = new System.Windows.Forms.Button();
            this.buttonReset = new System.Windows.Forms.Button();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.groupBoxAlgorithm.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownQuantum)).BeginInit();
            this.groupBoxJob.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownArrival)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownBurst)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownPriority)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewJobs)).BeginInit();
            this.groupBoxReadyQueue.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBoxAlgorithm
            // 
            this.groupBoxAlgorithm.Controls.Add(this.comboBoxAlgorithm);
            this.groupBoxAlgorithm.Controls.Add(this.labelQuantum);
            this.groupBoxAlgorithm.Controls.Add(this.numericUpDownQuantum);
            this.groupBoxAlgorithm.Location = new System.Drawing.Point(12, 12);
            this.groupBoxAlgorithm.Name = "groupBoxAlgorithm";
            this.groupBoxAlgorithm.Size = new System.Drawing.Size(250, 80);
            this.groupBoxAlgorithm.TabIndex = 0;
            this.groupBoxAlgorithm.TabStop = false;
            this.groupBoxAlgorithm.Text = "Algorithm";
            // 
            // comboBoxAlgorithm
            // 
            this.comboBoxAlgorithm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxAlgorithm.Location = new System.Drawing.Point(10, 20);
            this.comboBoxAlgorithm.Name = "comboBoxAlgorithm";
            this.comboBoxAlgorithm.Size = new System.Drawing.Size(230, 21);
            this.comboBoxAlgorithm.TabIndex = 0;
            this.comboBoxAlgorithm.SelectedIndexChanged += new System.EventHandler(this.comboBoxAlgorithm_SelectedIndexChanged);
            // 
            // labelQuantum
            // 
            this.labelQuantum.AutoSize = true;
            this.labelQuantum.Location = new System.Drawing.Point(10, 52);
            this.labelQuantum.Name = "labelQuantum";
            this.labelQuantum.Text = "Quantum:";
            // 
            // numericUpDownQuantum
            // 
            this.numericUpDownQuantum.Location = new System.Drawing.Point(80, 50);
            this.numericUpDownQuantum.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.numericUpDownQuantum.Name = "numericUpDownQuantum";
            this.numericUpDownQuantum.Size = new System.Drawing.Size(60, 20);
            this.numericUpDownQuantum.TabIndex = 1;
            this.numericUpDownQuantum.Value = new decimal(new int[] { 2, 0, 0, 0 });
            this.numericUpDownQuantum.ValueChanged += new System.EventHandler(this.numericUpDownQuantum_ValueChanged);
            // 
            // groupBoxJob
            // 
            this.groupBoxJob.Controls.Add(this.labelArrival);
            this.groupBoxJob.Controls.Add(this.numericUpDownArrival);
            this.groupBoxJob.Controls.Add(this.labelBurst);
            this.groupBoxJob.Controls.Add(this.numericUpDownBurst);
            this.groupBoxJob.Controls.Add(this.labelPriority);
            this.groupBoxJob.Controls.Add(this.numericUpDownPriority);
            this.groupBoxJob.Controls.Add(this.buttonAdd);
            this.groupBoxJob.Controls.Add(this.buttonClear);
            this.groupBoxJob.Location = new System.Drawing.Point(270, 12);
            this.groupBoxJob.Name = "groupBoxJob";
            this.groupBoxJob.Size = new System.Drawing.Size(530, 80);
            this.groupBoxJob.TabIndex = 1;
            this.groupBoxJob.TabStop = false;
            this.groupBoxJob.Text = "Job";
            // 
            // labelArrival
            // 
            this.labelArrival.AutoSize = true;
            this.labelArrival.Location = new System.Drawing.Point(10, 22);
            this.labelArrival.Name = "labelArrival";
            this.labelArrival.Text = "Arrival";
            // 
            // numericUpDownArrival
            // 
            this.numericUpDownArrival.Location = new System.Drawing.Point(10, 45);
            this.numericUpDownArrival.Name = "numericUpDownArrival";
            this.numericUpDownArrival.Size = new System.Drawing.Size(70, 20);
            this.numericUpDownArrival.TabIndex = 0;
            // 
            // labelBurst
            // 
            this.labelBurst.AutoSize = true;
            this.labelBurst.Location = new System.Drawing.Point(95, 22);
            this.labelBurst.Name = "labelBurst";
            this.labelBurst.Text = "Burst";
            // 
            // numericUpDownBurst
            // 
            this.numericUpDownBurst.Location = new System.Drawing.Point(95, 45);
            this.numericUpDownBurst.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.numericUpDownBurst.Name = "numericUpDownBurst";
            this.numericUpDownBurst.Size = new System.Drawing.Size(70, 20);
            this.numericUpDownBurst.TabIndex = 1;
            this.numericUpDownBurst.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // labelPriority
            // 
            this.labelPriority.AutoSize = true;
            this.labelPriority.Location = new System.Drawing.Point(180, 22);
            this.labelPriority.Name = "labelPriority";
            this.labelPriority.Text = "Priority";
            // 
            // numericUpDownPriority
            // 
            this.numericUpDownPriority.Location = new System.Drawing.Point(180, 45);
            this.numericUpDownPriority.Name = "numericUpDownPriority";
            this.numericUpDownPriority.Size = new System.Drawing.Size(70, 20);
            this.numericUpDownPriority.TabIndex = 2;
            // 
            // buttonAdd
            // 
            this.buttonAdd.Location = new System.Drawing.Point(270, 42);
            this.buttonAdd.Name = "buttonAdd";
            this.buttonAdd.Size = new System.Drawing.Size(75, 25);
            this.buttonAdd.TabIndex = 3;
            this.buttonAdd.Text = "Add";
            this.buttonAdd.UseVisualStyleBackColor = true;
            this.buttonAdd.Click += new System.EventHandler(this.buttonAdd_Click);
            // 
            // buttonClear
            // 
            this.buttonClear.Location = new System.Drawing.Point(355, 42);
            this.buttonClear.Name = "buttonClear";
            this.buttonClear.Size = new System.Drawing.Size(75, 25);
            this.buttonClear.TabIndex = 4;
            this.buttonClear.Text = "Clear";
            this.buttonClear.UseVisualStyleBackColor = true;
            this.buttonClear.Click += new System.EventHandler(this.buttonClear_Click);
            // 
            // dataGridViewJobs
            // 
            this.dataGridViewJobs.AllowUserToAddRows = false;
            this.dataGridViewJobs.AllowUserToDeleteRows = false;
            this.dataGridViewJobs.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.columnJob,
            this.columnArrival,
            this.columnBurst,
            this.columnPriority,
            this.columnStart,
            this.columnFinish,
            this.columnWaiting,
            this.columnTurnaround,
            this.columnPercent});
            this.dataGridViewJobs.Location = new System.Drawing.Point(12, 100);
            this.dataGridViewJobs.Name = "dataGridViewJobs";
            this.dataGridViewJobs.ReadOnly = true;
            this.dataGridViewJobs.RowHeadersVisible = false;
            this.dataGridViewJobs.Size = new System.Drawing.Size(560, 200);
            this.dataGridViewJobs.TabIndex = 2;
            // 
            // columnJob
            // 
            this.columnJob.HeaderText = "Job";
            this.columnJob.Name = "columnJob";
            this.columnJob.Width = 50;
            // 
            // columnArrival
            // 
            this.columnArrival.HeaderText = "Arrival";
            this.columnArrival.Name = "columnArrival";
            this.columnArrival.Width = 60;
            // 
            // columnBurst
            // 
            this.columnBurst.HeaderText = "Burst";
            this.columnBurst.Name = "columnBurst";
            this.columnBurst.Width = 60;
            // 
            // columnPriority
            // 
            this.columnPriority.HeaderText = "Priority";
            this.columnPriority.Name = "columnPriority";
            this.columnPriority.Width = 60;
            // 
            // columnStart
            // 
            this.columnStart.HeaderText = "Start";
            this.columnStart.Name = "columnStart";
            this.columnStart.Width = 55;
            // 
            // columnFinish
            // 
            this.columnFinish.HeaderText = "Finish";
            this.columnFinish.Name = "columnFinish";
            this.columnFinish.Width = 55;
            // 
            // columnWaiting
            // 
            this.columnWaiting.HeaderText = "Waiting";
            this.columnWaiting.Name = "columnWaiting";
            this.columnWaiting.Width = 60;
            // 
            // columnTurnaround
            // 
            this.columnTurnaround.HeaderText = "Turnaround";
            this.columnTurnaround.Name = "columnTurnaround";
            this.columnTurnaround.Width = 80;
            // 
            // columnPercent
            // 
            this.columnPercent.HeaderText = "Done";
            this.columnPercent.Name = "columnPercent";
            this.columnPercent.Width = 55;
            // 
            // groupBoxReadyQueue
            // 
            this.groupBoxReadyQueue.Controls.Add(this.listBoxReadyQueue);
            this.groupBoxReadyQueue.Location = new System.Drawing.Point(580, 100);
            this.groupBoxReadyQueue.Name = "groupBoxReadyQueue";
            this.groupBoxReadyQueue.Size = new System.Drawing.Size(220, 200);
            this.groupBoxReadyQueue.TabIndex = 3;
            this.groupBoxReadyQueue.TabStop = false;
            this.groupBoxReadyQueue.Text = "Ready queue";
            // 
            // listBoxReadyQueue
            // 
            this.listBoxReadyQueue.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listBoxReadyQueue.Name = "listBoxReadyQueue";
            this.listBoxReadyQueue.TabIndex = 0;
            // 
            // panelGantt
            // 
            this.panelGantt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panelGantt.Location = new System.Drawing.Point(12, 345);
            this.panelGantt.Name = "panelGantt";
            this.panelGantt.Size = new System.Drawing.Size(788, 150);
            this.panelGantt.TabIndex = 4;
            this.panelGantt.Paint += new System.Windows.Forms.PaintEventHandler(this.panelGantt_Paint);
            // 
            // buttonStart
            // 
            this.buttonStart.Location = new System.Drawing.Point(12, 310);
            this.buttonStart.Name = "buttonStart";
            this.buttonStart.Size = new System.Drawing.Size(75, 25);
            this.buttonStart.TabIndex = 5;
            this.buttonStart.Text = "Start";
            this.buttonStart.UseVisualStyleBackColor = true;
            this.buttonStart.Click += new System.EventHandler(this.buttonStart_Click);
            // 
            // buttonStop
            // 
            this.buttonStop.Location = new System.Drawing.Point(97, 310);
            this.buttonStop.Name = "buttonStop";
            this.buttonStop.Size = new System.Drawing.Size(75, 25);
            this.buttonStop.TabIndex = 6;
            this.buttonStop.Text = "Stop";
            this.buttonStop.UseVisualStyleBackColor = true;
            this.buttonStop.Click += new System.EventHandler(this.buttonStop_Click);
            // 
            // buttonReset
            // 
            this.buttonReset.Location = new System.Drawing.Point(182, 310);
            this.buttonReset.Name = "buttonReset";
            this.buttonReset.Size = new System.Drawing.Size(75, 25);
            this.buttonReset.TabIndex = 7;
            this.buttonReset.Text = "Reset";
            this.buttonReset.UseVisualStyleBackColor = true;
            this.buttonReset.Click += new System.EventHandler(this.buttonReset_Click);
            // 
            // timer1
            // 
            this.timer1.Interval = 300;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(812, 507);
            this.Controls.Add(this.groupBoxAlgorithm);
            this.Controls.Add(this.groupBoxJob);
            this.Controls.Add(this.dataGridViewJobs);
            this.Controls.Add(this.groupBoxReadyQueue);
            this.Controls.Add(this.panelGantt);
            this.Controls.Add(this.buttonStart);
            this.Controls.Add(this.buttonStop);
            this.Controls.Add(this.buttonReset);
            this.Name = "Form1";
            this.Text = "CPU Scheduling";
            this.groupBoxAlgorithm.ResumeLayout(false);
            this.groupBoxAlgorithm.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownQuantum)).EndInit();
            this.groupBoxJob.ResumeLayout(false);
            this.groupBoxJob.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownArrival)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownBurst)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericUpDownPriority)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewJobs)).EndInit();
            this.groupBoxReadyQueue.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBoxAlgorithm;
        private System.Windows.Forms.ComboBox comboBoxAlgorithm;
        private System.Windows.Forms.Label labelQuantum;
        private System.Windows.Forms.NumericUpDown numericUpDownQuantum;
        private System.Windows.Forms.GroupBox groupBoxJob;
        private System.Windows.Forms.Label labelArrival;
        private System.Windows.Forms.NumericUpDown numericUpDownArrival;
        private System.Windows.Forms.Label labelBurst;
        private System.Windows.Forms.NumericUpDown numericUpDownBurst;
        private System.Windows.Forms.Label labelPriority;
        private System.Windows.Forms.NumericUpDown numericUpDownPriority;
        private System.Windows.Forms.Button buttonAdd;
        private System.Windows.Forms.Button buttonClear;
        private System.Windows.Forms.DataGridView dataGridViewJobs;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnJob;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnArrival;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnBurst;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnPriority;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnStart;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnFinish;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnWaiting;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnTurnaround;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnPercent;
        private System.Windows.Forms.GroupBox groupBoxReadyQueue;
        private System.Windows.Forms.ListBox listBoxReadyQueue;
        private System.Windows.Forms.Panel panelGantt;
        private System.Windows.Forms.Button buttonStart;
        private System.Windows.Forms.Button buttonStop;
        private System.Windows.Forms.Button buttonReset;
        private System.Windows.Forms.Timer timer1;
    }
}
