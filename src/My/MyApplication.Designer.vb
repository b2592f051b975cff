Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
        End Sub

    End Class

End Namespace
