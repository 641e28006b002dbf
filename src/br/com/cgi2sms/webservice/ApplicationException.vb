Namespace br.com.cgi2sms.webservice

End Namespace
