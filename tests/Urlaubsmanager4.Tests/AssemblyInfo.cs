using Xunit;

// The tests share the program's singletons (SingletoneUM, the facade, AbsenceManager.Instance): run one class at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
