Partial Class obrovoDataSet1
    Partial Class eTagDetailsDataTable

    End Class

End Class
