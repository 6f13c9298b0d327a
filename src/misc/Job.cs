/*
 * Holds one job's scheduling data and its progress. work records the start and finish times as
 * units are run, and the metrics derive turnaround and waiting time from them. The isFirst,
 * isShort, isPrior and isShortRemain comparisons define the orderings Queue sorts by, each
 * breaking ties by arrival time and then by job number.
 */
namespace CPUScheduling.misc
{
    public class Job
    {
        private int jobNumber;
        private int arrivalTime;
        private int burst;
        private int start;
        private int priority;
        private bool finished;
        private int finish;
        private int remaining;

        public int JobNumber
        {
            get { return jobNumber;  }
            set { jobNumber = value; }
        }

        public int ArrivalTime
        {
            get { return arrivalTime;  }
            set { arrivalTime = value; }
        }

        public int Burst
        {
            get { return burst;  }
            set { burst = value; }
        }

        public int Start
        {
            get { return start;  }
            set { start = value; }
        }

        public int Priority
        {
            get { return priority;  }
            set { priority = value; }
        }

        public bool Finished
        {
            get { return finished;  }
            set { finished = value; }
        }

        public int Finish
        {
            get { return finish;  }
            set { finish = value; }
        }

        public int Remaining
        {
            get { return remaining;  }
            set { remaining = value; }
        }

        public Job(int jobNumber, int arrivalTime, int burst, int priority)
        {
            JobNumber   = jobNumber;
            ArrivalTime = arrivalTime;
            Burst       = burst;
            Priority    = priority;
            Finished    = false;
            Finish      = 0;
            Remaining   = burst;
        }

        public void work(int time)
        {
            // Start is set only on the first unit run, while none of the burst is done yet.
            if (Burst == Remaining)
            {
                Start       = time;
            }
            Remaining--;
            if (Remaining == 0) {
                // A unit run at time t ends at t + 1: a job with burst 3 run at 2, 3 and 4 gets
                // Start 2 and Finish 5.
                Finish      = time + 1;     
                Finished    = true;
            }
        }

        public Job getClearCopyJob()
        {
            // Carries over only the input fields, so progress is reset.
            return new Job(jobNumber, arrivalTime, burst, priority);
        }

        public int getPercent()
        {
            // Integer division truncates: burst 3 with 1 unit done gives 33.
            return (burst - remaining) * 100 / burst;
        }

        public int getWaitingTime(int time)
        {
            // Time in the system minus time run: arrival 0, Finish 5 and burst 3 give 5 - 3 = 2.
            return getTurnaround(time) - (burst - remaining);
        }

        public int getTurnaround(int time)
        {
            if (finished) {
                return finish - arrivalTime;
            } else if (time > arrivalTime) {
                return time - arrivalTime;
            } else return 0;
        }

        public bool isFirst(Job other)
        {
            if (ArrivalTime == other.ArrivalTime)
            {
                return JobNumber < other.JobNumber;
            } else return ArrivalTime < other.ArrivalTime;
        }

        public bool isShort(Job other)
        {
            if (Burst == other.Burst)
            {
                return isFirst(other);
            } else return Burst < other.Burst;
        }

        /// <summary>
        /// A lower priority number ranks first.
        /// </summary>
        public bool isPrior(Job other)
        {
            if (Priority == other.Priority)
            {
                return isFirst(other);
            }else return Priority < other.Priority;
        }

        public bool isShortRemain(Job other)
        {
            if (Remaining == other.Remaining)
            {
                return isFirst(other);
            }else return Remaining < other.Remaining;
        }
        
    }

}
