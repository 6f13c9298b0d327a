/*
 * Lets the user pick an algorithm and quantum and enter jobs into the simulation's main queue,
 * then steps the simulation one time unit per timer tick. Each tick takes the job that ran, or
 * null for an idle unit, from workStep and has the Gantt chart draw it at the current Time. It
 * then advances Time and rebuilds the job grid and the ready-queue list from the simulation.
 * Start, Stop and Reset switch the timer and the simulation's Stopped flag together.
 */
using CPUScheduling.cpu;
using CPUScheduling.misc;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace CPUScheduling
{
    public partial class Form1 : Form
    {
        private Simulation simulation = new Simulation();
        private GanttChart ganttChart = new GanttChart();

        public Form1()
        {
            InitializeComponent();
            // The combo shows each item's Text; the Value, cast to string in the handler, becomes
            // the simulation's algorithm name.
            comboBoxAlgorithm.DisplayMember = "Text";
            comboBoxAlgorithm.Items.Add(new ComboboxItem("FCFS", "First-Come First-Served"));
            comboBoxAlgorithm.Items.Add(new ComboboxItem("RR", "Round Robin"));
            // Setting the index fires the SelectedIndexChanged handler wired in
            // InitializeComponent, so the simulation gets the first algorithm.
            comboBoxAlgorithm.SelectedIndex = 0;
            ganttChart.clear();
        }

        private void comboBoxAlgorithm_SelectedIndexChanged(object sender, EventArgs e)
        {
            simulation.AlgorithmType = (string)((ComboboxItem)comboBoxAlgorithm.SelectedItem).Value;
        }

        private void numericUpDownQuantum_ValueChanged(object sender, EventArgs e)
        {
            simulation.Quantum = (int)numericUpDownQuantum.Value;
        }

        private void buttonAdd_Click(object sender, EventArgs e)
        {
            // Numbers are size plus one, so jobs count 1, 2, 3 and restart at 1 after Clear
            // empties the queue.
            simulation.MainQueue.addJob(new Job(simulation.MainQueue.size() + 1, (int)numericUpDownArrival.Value,
                (int)numericUpDownBurst.Value, (int)numericUpDownPriority.Value));
            refreshJobs();
        }

        private void buttonClear_Click(object sender, EventArgs e)
        {
            simulation.MainQueue.clearQueue();
            refreshJobs();
        }

        /// <summary>
        /// A run needs at least one job: AlgorithmBase.isFinished reads the job that ran last.
        /// </summary>
        private void buttonStart_Click(object sender, EventArgs e)
        {
            if (simulation.MainQueue.isEmpty())
            {
                MessageBox.Show(this, "Add at least one job first.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // A finished run does not restart here; Reset must come first.
            if (!simulation.Finished)
            {
                simulation.Stopped = false;
                timer1.Start();
            }
        }

        private void buttonStop_Click(object sender, EventArgs e)
        {
            simulation.Stopped = true;
            timer1.Stop();
        }

        private void buttonReset_Click(object sender, EventArgs e)
        {
            // Stopping first keeps a tick from stepping the simulation while it is reset.
            buttonStop_Click(sender, e);
            simulation.reset();
            ganttChart.clear();
            panelGantt.Invalidate();
            listBoxReadyQueue.Items.Clear();
            refreshJobs();
        }

        /// <summary>
        /// One time unit: run it, draw it, then show the jobs as they stand once it is over.
        /// </summary>
        private void timer1_Tick(object sender, EventArgs e)
        {
            // A tick already queued when Stop ran finds Stopped set and does nothing.
            if (simulation.Stopped)
            {
                return;
            }
            Job job = simulation.workStep();
            using (Graphics g = panelGantt.CreateGraphics())
            {
                // Drawn before Time is incremented, so each unit lands at the time it ran, the
                // first at 0.
                ganttChart.addJob(job, simulation.Time, g, panelGantt);
            }
            simulation.Time++;
            refreshJobs();
            listBoxReadyQueue.Items.Clear();
            Queue ready = simulation.getReadyQueue();
            for (int i = 0; i < ready.size(); i++)
            {
                listBoxReadyQueue.Items.Add("Job " + ready.getJob(i).JobNumber);
            }
            if (simulation.Finished)
            {
                buttonStop_Click(sender, e);
            }
        }

        /// <summary>
        /// Draws the units so far again whenever the panel is repainted, as when it grows by a row.
        /// </summary>
        private void panelGantt_Paint(object sender, PaintEventArgs e)
        {
            ganttChart.redraw(e.Graphics, panelGantt);
        }

        private void refreshJobs()
        {
            dataGridViewJobs.Rows.Clear();
            for (int i = 0; i < simulation.MainQueue.size(); i++)
            {
                Job job = simulation.MainQueue.getJob(i);
                // Start shows once the job has done a unit (Remaining below Burst), Finish only
                // once it is done; a job arriving at 2 that ran at 4 shows turnaround 4 at time 6.
                dataGridViewJobs.Rows.Add(job.JobNumber, job.ArrivalTime, job.Burst, job.Priority,
                    job.Remaining < job.Burst ? job.Start.ToString() : "",
                    job.Finished ? job.Finish.ToString() : "",
                    job.getWaitingTime(simulation.Time), job.getTurnaround(simulation.Time), job.getPercent() + "%");
            }
        }
    }
}
