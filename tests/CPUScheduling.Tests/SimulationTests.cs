/*
 * Drives the simulation as the form does and checks the resulting timelines, ready-queue order,
 * reset, queue sorting and job time arithmetic. Setup numbers jobs from 1 and reads each triple as
 * arrival, burst and priority. Run records one job number per time unit until Finished, so the
 * position in each expected string is the time.
 */
using CPUScheduling.cpu;
using CPUScheduling.misc;
using System.Collections.Generic;
using Xunit;

namespace CPUScheduling.Tests
{
    public class SimulationTests
    {
        private static Simulation Setup(string algorithm, params int[][] jobs)
        {
            Simulation simulation = new Simulation { AlgorithmType = algorithm };
            foreach (int[] j in jobs)
            {
                simulation.MainQueue.addJob(new Job(simulation.MainQueue.size() + 1, j[0], j[1], j[2]));
            }
            return simulation;
        }

        // Steps as Form1's timer does; 0 stands for an idle unit.
        private static string Run(Simulation simulation)
        {
            List<int> units = new List<int>();
            while (!simulation.Finished)
            {
                Job job = simulation.workStep();
                units.Add(job == null ? 0 : job.JobNumber);
                simulation.Time++;
            }
            return string.Join(" ", units);
        }

        private static string Order(Queue queue)
        {
            List<int> numbers = new List<int>();
            for (int i = 0; i < queue.size(); i++)
            {
                numbers.Add(queue.getJob(i).JobNumber);
            }
            return string.Join(" ", numbers);
        }

        [Fact]
        public void FcfsRunsEachJobToTheEndInArrivalOrder()
        {
            // Job 2 arrives at 0 and runs 0 to 1, job 1 runs 2 to 3, nothing is present at 4 and
            // 5, and job 3 arrives at 6; Finish is the time after the last unit.
            Simulation simulation = Setup("FCFS", new[] { 1, 2, 0 }, new[] { 0, 2, 0 }, new[] { 6, 1, 0 });

            Assert.Equal("2 2 1 1 0 0 3", Run(simulation));
            Job first = simulation.MainQueue.getJob(0);
            Assert.Equal(2, first.Start);
            Assert.Equal(4, first.Finish);
        }

        [Fact]
        public void RoundRobinPreemptsAfterTheQuantum()
        {
            Simulation simulation = Setup("RR", new[] { 0, 3, 0 }, new[] { 1, 3, 0 }, new[] { 8, 1, 0 });
            simulation.Quantum = 2;

            // Job 1 runs 0 to 1, job 2 takes over at 2 to 3, job 1 finishes at 4, job 2 at 5, then
            // idle until job 3 at 8.
            Assert.Equal("1 1 2 2 1 2 0 0 3", Run(simulation));
        }

        [Fact]
        public void RoundRobinQueuesArrivalsAheadAndGoesOnAlone()
        {
            // Job 3 arrives as job 1's quantum ends, so it runs before job 1 comes back.
            Simulation arriving = Setup("RR", new[] { 0, 3, 0 }, new[] { 0, 2, 0 }, new[] { 2, 1, 0 });
            arriving.Quantum = 2;
            Assert.Equal("1 1 2 2 3 1", Run(arriving));

            // With nobody waiting, the job keeps the processor past its quantum.
            Simulation alone = Setup("RR", new[] { 0, 3, 0 });
            alone.Quantum = 1;
            Assert.Equal("1 1 1", Run(alone));
        }

        [Fact]
        public void ReadyQueueShowsWaitingJobsInOrder()
        {
            Simulation simulation = Setup("FCFS", new[] { 0, 2, 0 }, new[] { 1, 1, 0 }, new[] { 0, 1, 0 });
            simulation.workStep();
            simulation.Time++;
            simulation.workStep();

            // At time 1 job 1 is running and not listed; job 3, arrived at 0, stands ahead of job
            // 2, arrived at 1.
            Assert.Equal("3 2", Order(simulation.getReadyQueue()));
        }

        [Fact]
        public void ResetRunsTheSameJobsAgainFromNothing()
        {
            Simulation simulation = Setup("RR", new[] { 0, 3, 0 }, new[] { 1, 2, 0 });
            string first = Run(simulation);

            simulation.reset();

            Assert.Equal(0, simulation.MainQueue.getJob(0).getPercent());
            Assert.Equal(first, Run(simulation));
            Assert.Equal(100, simulation.MainQueue.getJob(1).getPercent());
        }

        [Fact]
        public void QueueOrdersBreakTiesByArrivalThenNumber()
        {
            Queue queue = new Queue();
            queue.addJob(new Job(1, 3, 2, 1));
            queue.addJob(new Job(2, 1, 5, 1));
            queue.addJob(new Job(3, 1, 2, 0));
            queue.addJob(new Job(4, 0, 4, 2));
            // Job 4 is left with 2 of 4 units, which only orderByShortRemain uses.
            queue.getJob(3).work(0);
            queue.getJob(3).work(1);

            queue.orderByArrive();
            // Jobs 2 and 3 both arrive at 1, so the lower number goes first.
            Assert.Equal("4 2 3 1", Order(queue));
            queue.orderByShortest();
            // Bursts 2, 5, 2, 4; jobs 1 and 3 tie at 2 and job 3 wins by arriving earlier.
            Assert.Equal("3 1 4 2", Order(queue));
            queue.orderByPriority();
            // Lower value first; jobs 2 and 1 tie at 1 and go in arrival order.
            Assert.Equal("3 2 1 4", Order(queue));
            queue.orderByShortRemain();
            // Jobs 4, 3 and 1 all have 2 remaining, so arrival 0, 1, 3 orders them before job 2.
            Assert.Equal("4 3 1 2", Order(queue));
        }

        [Fact]
        public void QueueCopiesShareJobsUntilCleared()
        {
            Queue queue = new Queue();
            queue.addJob(new Job(1, 0, 2, 0));
            Queue copy = queue.getCopy();
            copy.getJob(0).work(0);
            // The copy holds the same job objects, so its work shows in the original.
            Assert.Equal(1, queue.getJob(0).Remaining);

            queue.clear();
            // After clear the original is back to its full burst while the copy's job stays at 1,
            // so the job is no longer shared.
            Assert.Equal(2, queue.getJob(0).Remaining);
            Assert.Equal(1, copy.getJob(0).Remaining);

            queue.clearQueue();
            Assert.True(queue.isEmpty());
            Assert.Equal(1, copy.size());
        }

        [Fact]
        public void JobTimesFollowTheClock()
        {
            Job job = new Job(1, 2, 3, 0);
            Assert.Equal(0, job.getTurnaround(1));

            job.work(4);
            // Turnaround is 6 minus arrival 2, and waiting subtracts the 1 unit done; 1 of 3 units
            // truncates to 33.
            Assert.Equal(4, job.getTurnaround(6));
            Assert.Equal(3, job.getWaitingTime(6));
            Assert.Equal(33, job.getPercent());

            job.work(6);
            job.work(7);
            Assert.Equal(8, job.Finish);
            // Once finished at 8 the figures stop at Finish: 8 minus 2 is 6, less 3 units gives
            // waiting 3.
            Assert.Equal(6, job.getTurnaround(20));
            Assert.Equal(3, job.getWaitingTime(20));
            Assert.Equal(100, job.getPercent());
        }
    }
}
