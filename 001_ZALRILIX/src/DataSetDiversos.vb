Partial Class DataSetDiversos
End Class
