' Defines the EF Core context over the SQLite file BRILELOR.db. It registers the four add-in
' result classes as keyless types mapped to no table or view, for reading query results into them.
' HasChanges reports whether any tracked entity has pending edits.
Imports Microsoft.EntityFrameworkCore
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Runtime.ConstrainedExecution
Imports System.Security.AccessControl
Imports System.Security.Cryptography

Namespace TorviVel
Public Class BRILELORDataModel
    Inherits DbContext

    Protected Overrides Sub OnConfiguring(optionsBuilder As DbContextOptionsBuilder)
        ' The file lies beside the add-in's assembly, whatever the host's working directory is.
        optionsBuilder.UseSqlite("Data Source=" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(BRILELORDataModel).Assembly.Location), "BRILELOR.db"))
    End Sub

    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)
        modelBuilder.Entity(Of AddinGetDrawingByIdResult)().HasNoKey().ToView(Nothing)
        modelBuilder.Entity(Of AddinSearchDrawingResult)().HasNoKey().ToView(Nothing)
        modelBuilder.Entity(Of AddinSearchJobResult)().HasNoKey().ToView(Nothing)
        modelBuilder.Entity(Of AddinSearchPartResult)().HasNoKey().ToView(Nothing)
    End Sub

    Public Function HasChanges() As Boolean
        Return ChangeTracker.HasChanges
    End Function

End Class
End Namespace
