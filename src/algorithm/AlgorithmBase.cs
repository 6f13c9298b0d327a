/*
 * Base for schedulers that advance one time unit per nextStep call. Jobs move from an
 * arrival-ordered copy of the work queue into readyQueue when their arrival time comes, and
 * subclasses take currentJob from the ready queue and run it one unit at a time.
 */
using CPUScheduling.cpu;
using CPUScheduling.misc;
using System.Collections.Generic;

namespace CPUScheduling.algorithm
{
    public abstract class AlgorithmBase
    { 
        protected Queue list;
        protected Queue readyQueue;
        protected Job currentJob;
        protected bool busy;

        public AlgorithmBase(Queue workQueue)
        {
            readyQueue = new Queue(workQueue.size());
            busy = false;
            list = workQueue.getCopy();
            list.orderByArrive();
            
        }

        public abstract Job nextStep(int time);

        protected virtual Job workInCPU(int time)
        {
            currentJob.work(time);
            return currentJob;
        }

        public Queue getReadyQueue() {
            return readyQueue.getCopy();
        }

        public bool isFinished()
        {
            return list.isEmpty() && readyQueue.isEmpty() && !busy && currentJob.Remaining == 0;
        }

        /// <summary>
        /// Only jobs whose arrival equals time exactly are moved, so nextStep must be called for
        /// each consecutive time. The i-- keeps the next job from being skipped after RemoveAt
        /// shifts the list.
        /// </summary>
        protected void updateReadyQueue(int time)
        {
            for (int i = 0; i < list.size(); i++)
            {
                Job job = list.getJob(i);
                if (job.ArrivalTime == time)
                {
                    readyQueue.addJob(job);
                    list.removeJob(i);
                    i--;
                }
            }
        }

        protected void setCurrentJob()
        {
            currentJob = readyQueue.getJob(0);
            readyQueue.removeJob(0);
        }

    }
}
