using CPUScheduling.cpu;
using CPUScheduling.misc;
using System.Collections.Generic;

namespace CPUScheduling.algorithm
{
    public class RR : AlgorithmBase
    {
        private int quantum;
        private int used;

        public RR(Queue workQueue, int quantum) : base(workQueue)
        {
            this.quantum = quantum;
        }

        /// <summary>
        /// Returns null while idle. A job runs at most quantum units, then goes to the back of the
        /// ready queue, behind the jobs that arrived meanwhile; with nobody waiting it goes on.
        /// </summary>
        public override Job nextStep(int time) {
            updateReadyQueue(time);
            if (busy && used == quantum)
            {
                used = 0;
                if (!readyQueue.isEmpty())
                {
                    readyQueue.addJob(currentJob);
                    busy = false;
                }
            }
            if (!busy) {
                if (readyQueue.isEmpty())
                {
                    return null;
                }
                busy = true;
                used = 0;
                setCurrentJob();
            }
            return workInCPU(time);
        }

        /// <summary>
        /// Counts the unit against the quantum and clears busy when the job completes.
        /// </summary>
        protected override Job workInCPU(int time)
        {
            currentJob.work(time);
            used++;
            if (currentJob.Remaining == 0)
            {
                busy = false;
            }
            return currentJob;
        }
    }
}
