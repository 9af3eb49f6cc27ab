' The servers, hosts and forms the tests start share one process's static state and ports: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
