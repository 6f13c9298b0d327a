/*
 * Holds the job list and settings for one run and steps a chosen scheduler one time unit per
 * workStep call. At time zero the scheduler is built from a copy of MainQueue, so changes to the
 * queue or settings take effect only then. The caller advances Time between steps and reads
 * Finished to know when to stop.
 */
using CPUScheduling.algorithm;
using CPUScheduling.misc;
using System;
using System.Collections.Generic;

namespace CPUScheduling.cpu
{
    public class Simulation
    {
        private string algorithmType = "FCFS";
        private int quantum = 2;
        private bool finished = false;
        private bool stopped = true;
        private AlgorithmBase baseAlgorithm;
        private int time;

        private Queue mainQueue;

        public bool Finished {
            get { return finished; }
            set { finished = value; }
        }

        public bool Stopped {
            get { return stopped; }
            set { stopped = value;}
        }

        public Queue MainQueue {
            get { return mainQueue; }
            set { mainQueue = value; }
        }

        public int Time {
            get { return time; }
            set { time = value;  }
        }

        public String AlgorithmType {
            get { return algorithmType; }
            set { algorithmType = value;}
        }

        public int Quantum {
            get { return quantum; }
            set { quantum = value; }
        }

        public Simulation() {
            mainQueue = new Queue();
        }

        /// <summary>
        /// Each job in the main queue is replaced by a fresh copy, so a rerun starts with full
        /// remaining times.
        /// </summary>
        public void reset() {
            Time = 0;
            Finished = false;
            mainQueue.clear();
        }

        public Queue getReadyQueue() {
            return baseAlgorithm.getReadyQueue();
        }

        public Job workStep() {
            if (Time == 0) {
                selectAlgorithm();
            }
            Job job = baseAlgorithm.nextStep(Time);
            if (baseAlgorithm.isFinished()) {
                Finished = true;
            }
            return job;
        }

        public void selectAlgorithm() {
            // "FCFS" and "RR" are the only names matched; RR also gets the Quantum value.
            if (AlgorithmType.Equals("FCFS"))
            {
                baseAlgorithm = new FCFS(MainQueue.getCopy());
            }else if (AlgorithmType.Equals("RR"))
            {
                baseAlgorithm = new RR(MainQueue.getCopy(), Quantum);
            }
        }

    }
}
