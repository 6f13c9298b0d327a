/*
 * Wraps a list of jobs for indexed access and in-place sorting by the orderings Job defines.
 * Copies made by getCopy or the list constructor hold a new list but the same Job objects, so work
 * done through one queue shows in every queue sharing those jobs.
 */
using System.Collections.Generic;

namespace CPUScheduling.misc
{
    public class Queue
    {
        private List<Job> mainList;
        private int number;
 
        public Queue ()
        {
            mainList = new List<Job>();
        }

        public Queue(int number)
        {
            mainList = new List<Job>(number);
            // The argument is used as the initial capacity; the list can still grow past it.
            this.number = number;
        }

        public Queue(List<Job> list)
        {
            mainList = new List<Job>();
            mainList.AddRange(list);
        }

        public Job getJob(int num)
        {
            // An index outside 0 to size() - 1 throws ArgumentOutOfRangeException.
            return mainList[num];
        }

        public void removeJob(int num)
        {
            mainList.RemoveAt(num);
        }

        public void addJob(Job job)
        {
            mainList.Add(job);
        }

        public void set(int i, Job job) {
            mainList[i] = job;
        }

        public bool isEmpty()
        {
            return mainList.Count == 0;
        }

        public int size()
        {
            return mainList.Count;
        }

        

        public void clearQueue()
        {
            for (int i = mainList.Count - 1; i >= 0; i--)
            {
                mainList.RemoveAt(i);
            }
        }

        public void orderByArrive()
        {
            
            // Exchange sort: for each position i, any later job that should come first is swapped
            // in, so after pass i, position i holds the first of the remaining jobs. With n jobs
            // this takes n(n - 1) / 2 comparisons.
            for (int i = 0; i < mainList.Count - 1; i++)
            {
                for (int j = i + 1; j < mainList.Count; j++)
                {
                    Job current = mainList[i];
                    Job next = mainList[j];
                    if (next.isFirst(current))
                    {
                        mainList[i] = next;
                        mainList[j] = current;
                    }
                }
            }

        }

        /// <summary>
        /// The same exchange sort, ordered by burst, then by arrival and job number.
        /// </summary>
        public void orderByShortest()
        {
            for (int i = 0; i < mainList.Count - 1; i++)
            {
                for (int j = i + 1; j < mainList.Count; j++)
                {
                    Job current = mainList[i];
                    Job next = mainList[j];
                    if (next.isShort(current))
                    {
                        mainList[i] = next;
                        mainList[j] = current;
                    }
                }
            }
        }

        public void orderByPriority()
        {
            for (int i = 0; i < mainList.Count - 1; i++)
            {
                for (int j = i + 1; j < mainList.Count; j++)
                {
                    Job current = mainList[i];
                    Job next = mainList[j];
                    if (next.isPrior(current))
                    {
                        mainList[i] = next;
                        mainList[j] = current;
                    }
                }
            }
        }

        /// <summary>
        /// Uses each job's current Remaining value, so the order depends on the progress made so
        /// far.
        /// </summary>
        public void orderByShortRemain()
        {
            for (int i = 0; i < mainList.Count - 1; i++)
            {
                for (int j = i + 1; j < mainList.Count; j++)
                {
                    Job current = mainList[i];
                    Job next = mainList[j];
                    if (next.isShortRemain(current))
                    {
                        mainList[i] = next;
                        mainList[j] = current;
                    }
                }
            }
        }

        public Queue getCopy()
        {
            return new Queue(mainList);
        }

        /// <summary>
        /// Unlike clearQueue, this keeps every entry but swaps in fresh copies, leaving other
        /// queues that share the old jobs untouched.
        /// </summary>
        public void clear()
        {
            for(int i = 0; i < mainList.Count; i++)
            {
                mainList[i] = mainList[i].getClearCopyJob();
            }
        }

    }
}
