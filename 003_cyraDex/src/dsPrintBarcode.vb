Partial Class dsPrintBarcode
    Partial Public Class TPrintBarcodeDataTable
    End Class
End Class
