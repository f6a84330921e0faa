using Xunit;

// The controls are created and driven on the test's thread; one test at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
