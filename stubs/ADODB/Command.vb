' Stand-in for the ADODB COM library: Command with its Parameters. Each "?" in CommandText takes
' the next appended parameter's value.
Namespace ADODB

    Public Class Command

        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adVarChar,
                                        Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput,
                                        Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing) As Recordset
            Dim rs As New Recordset
            RecordsAffected = rs.Load(ActiveConnection, CommandText, Parameters.List)
            Return rs
        End Function

    End Class

    Public Class Parameter
        Public Property Name As String = ""
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)

        Public Sub Append(Item As Parameter)
            List.Add(Item)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Parameter
            Get
                ' A name that is not in the list gives Nothing in this stub, unlike ADO, which
                ' raises an error that the item cannot be found.
                If TypeOf Index Is String Then Return List.Find(Function(p) String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index))
            End Get
        End Property
    End Class

End Namespace
