' Forms created by test classes running in parallel crash Mono's libgdiplus.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
