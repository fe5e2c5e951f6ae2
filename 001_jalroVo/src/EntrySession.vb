Public Class EntrySession : End Class
