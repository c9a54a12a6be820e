''' <summary>
''' Holds shared state as public module fields, readable and writable anywhere without
''' qualification.
''' </summary>
Module Module1
    Public intOptN As Integer
    Public intOpt As Integer
    Public Combination As Integer
    Public Connection As Integer
    ''' <summary>
    ''' Declared without bounds, so stays Nothing until assigned or ReDim'd, as does csvCO.
    ''' </summary>
    Public ConnectionObjects() As Object
    Public ConnectionMode As Integer
    Public csvCO() As Integer
    Public TableNumber As Integer
End Module
