Namespace Desktop.Grids

    ''' <summary>
    ''' What a grid holds after a load: rows, no rows, a request that failed, or nothing to load.
    ''' </summary>
    Public Enum GridState
        Empty
        HasRecords
        Invalid
        NoData
    End Enum

End Namespace
