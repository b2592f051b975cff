'Les formulaires partagent l'état statique de Windows Forms : un test à la fois
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
