' Plain data holder with public fields only and no behaviour: integer codes, text fields, dates
' and a Decimal amount, all set and read by callers.
Imports Microsoft.VisualBasic

Public Class Hoja
    Public ID, empleado, referencia As Integer
    Public Localidad, Motivo, Pais As String
    Public Fecha_origen, Fecha_destino As Date
    Public Importe As Decimal
    Public Fecha_creada As Date
    Public cod_aprobada As Integer
    Public Fecha_aprobada As Date
    Public cod_autoriza As Integer
    Public fecha_autorizada As Date

    Public Estado, Motivo_rechazo As String

End Class
