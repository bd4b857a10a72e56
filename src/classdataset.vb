' The program's typed DataSet that ClsACAData's properties hold; its generated file is missing from the first commit
' and no caller names a table of it, so it is a plain DataSet under that name.
Public Class classdataset
    Inherits DataSet
End Class
