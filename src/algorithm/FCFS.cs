/*
 * Non-preemptive scheduling: the job at the head of the ready queue runs one unit per call until
 * its remaining time reaches zero, and only then is the next one taken.
 */
using CPUScheduling.cpu;
using CPUScheduling.misc;
using System.Collections.Generic;

namespace CPUScheduling.algorithm
{
    public class FCFS : AlgorithmBase
    {

        public FCFS(Queue workQueue) : base(workQueue) { }

        public override Job nextStep(int time) {
            updateReadyQueue(time);
            if (!busy) {
                if (readyQueue.isEmpty())
                {
                    // null marks an idle time unit.
                    return null;
                }
                busy = true;
                setCurrentJob();
            }
            return workInCPU(time);
        }

        protected override Job workInCPU(int time)
        {
            currentJob.work(time);
            if (currentJob.Remaining == 0)
            {
                busy = false;
            }
            return currentJob;
        }
    }
}
