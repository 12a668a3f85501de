Imports Xunit

' The tests share one database and Mono's forms: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
