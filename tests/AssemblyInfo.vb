' The program shares one connection and its forms, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
