Namespace tributa

    ''' <summary>
    ''' Another web-reference proxy of the program's: ModuleEF creates one (tributaservices) and
    ''' nothing calls it, so the class has no members.
    ''' </summary>
    Partial Public Class tribwxlb27c
    End Class

End Namespace
