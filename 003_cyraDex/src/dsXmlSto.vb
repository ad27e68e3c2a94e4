Partial Class dsXmlSto

End Class
