Module ModelSrEnvios

    Public Function _getSrEnviosShippingEstatus(carrier As String, tracking_number As String) As String
        Throw New NotImplementedException("ModelSrEnvios._getSrEnviosShippingEstatus")
    End Function
End Module
