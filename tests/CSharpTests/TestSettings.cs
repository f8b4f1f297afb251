using Xunit;

// The parts keep their state in static modules and in the registry, as the programs do, so the
// tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
