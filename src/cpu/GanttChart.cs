/*
 * Draws a Gantt chart onto a panel one time unit at a time, each unit a 10-by-40 block coloured by
 * job number. It keeps the units drawn so far so the whole chart can be painted again. The drawing
 * position is kept in ganttX and ganttY, which advance as blocks are drawn and wrap to a new row
 * near the panel's right edge.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using CPUScheduling.misc;

namespace CPUScheduling.cpu
{
    public class GanttChart
    {
        private List<Job> list = new List<Job>();
        private int ganttX;
        private int ganttY = 10;
        /// <summary>
        /// Number of the last job drawn; when the job changes, a 2-pixel gap is added between
        /// blocks.
        /// </summary>
        private int ganttLastJob;

        public GanttChart()
        {

        }

        public void addJob(Job job, int time, Graphics g, Panel panel)
        {
            list.Add(job);
            draw(job, g, panel);
        }

        /// <summary>
        /// Draws every unit added since the last clear again, as when the panel is repainted.
        /// </summary>
        public void redraw(Graphics g, Panel panel)
        {
            // clear assigns a new list, so jobs still holds the old units while addJob refills the
            // new one.
            List<Job> jobs = list;
            clear();
            foreach (Job job in jobs)
            {
                addJob(job, 0, g, panel);
            }
        }

        private void draw(Job job, Graphics g, Panel panel)
        {
            SolidBrush solidbrush;
            SolidBrush fontbrush = new SolidBrush(Color.Black);
            float size = 6;
            Font font = new Font("Tahoma", size, FontStyle.Regular);

            // The position terms cancel out. With a 300-pixel-wide panel, a row wraps once ganttX
            // passes 280. Each new row is 50 pixels lower, and the panel grows in height to fit
            // it.
            if (ganttX + 10 > (panel.Width + panel.Location.X) - panel.Location.X - 10)
            {
                ganttX = 10;
                ganttY += 50;
                if (ganttY + 40 > panel.Height)
                {
                    panel.Height = ganttY + 50;
                }
            }
            
            if(job == null)
            {
                // A null job is an idle unit, drawn as a white block.
                solidbrush = new SolidBrush(Color.White);
                g.FillRectangle(solidbrush, new Rectangle(ganttX, ganttY, 10, 40));
            }
            else
            {
                if (job.JobNumber != ganttLastJob)
                {
                    ganttX += 2;
                    ganttLastJob = job.JobNumber;
                }
                solidbrush = new SolidBrush(getColor(job.JobNumber));
                g.FillRectangle(solidbrush, new Rectangle(ganttX, ganttY, 10, 40));
                // The label is roughly centred: at size 6 it shifts left 3 pixels per digit, so
                // "12" at ganttX 10 is drawn at x 9, y ganttY plus 14.
                g.DrawString(job.JobNumber.ToString(), font, fontbrush,
                    ganttX + 5 - (job.JobNumber.ToString().Length * size / 2), ganttY + 20 - size);
            }
            // A 10-pixel block plus 1 pixel of spacing.
            ganttX += 11;
            solidbrush.Dispose();
            fontbrush.Dispose();
            font.Dispose();
        }

        public void clear()
        {
            list = new List<Job>();
            ganttX = 10;
            ganttY = 10;
            ganttLastJob = 0;
        }
        
        private Color getColor(int jobId)
        {
            Color color = Color.White;

            // Colours repeat every 20 job numbers, so jobs 1 and 21 share yellow; a negative
            // number falls to the default white.
            switch (jobId % 20)
            {
                case 1:  color = Color.Yellow;         break;
                case 2:  color = Color.AliceBlue;      break;
                case 3:  color = Color.Beige;          break;
                case 4:  color = Color.Olive;          break;
                case 5:  color = Color.Coral;          break;
                case 6:  color = Color.PeachPuff;      break;
                case 7:  color = Color.Gold;           break;
                case 8:  color = Color.SkyBlue;        break;
                case 9:  color = Color.LawnGreen;      break;
                case 10: color = Color.Lavender;       break;
                case 11: color = Color.Khaki;          break;
                case 12: color = Color.HotPink;        break;
                case 13: color = Color.LightCoral;     break;
                case 14: color = Color.Lime;           break;
                case 15: color = Color.LightGray;      break;
                case 16: color = Color.MediumOrchid;   break;
                case 17: color = Color.MediumSlateBlue;break;
                case 18: color = Color.White;          break;
                case 19: color = Color.Orange;         break;
                case 0:  color = Color.PaleGreen;      break;
                default: break;
            }
            return color;
        }


    }
}
