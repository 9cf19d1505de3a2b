Partial Class Printing
    Partial Class PrintDataTable

    End Class

End Class
