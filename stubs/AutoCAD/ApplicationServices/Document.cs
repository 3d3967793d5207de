// Stand-in for AutoCAD's .NET API (Autodesk.AutoCAD.ApplicationServices): not AutoCAD.
// One open document, its lock and its command events, and the document collection.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;

namespace Autodesk.AutoCAD.ApplicationServices
{
    public delegate void CommandEventHandler(object sender, CommandEventArgs e);
    public partial class CommandEventArgs : EventArgs
    {
        internal CommandEventArgs(string name) { GlobalCommandName = name; }
        public string GlobalCommandName { get; }
    }

    public delegate void DocumentCollectionEventHandler(object sender, DocumentCollectionEventArgs e);
    public partial class DocumentCollectionEventArgs : EventArgs
    {
        internal DocumentCollectionEventArgs(Document d) { Document = d; }
        public Document Document { get; }
    }

    public partial class DocumentLock : IDisposable
    {
        public void Dispose() { }
    }

    public partial class Document
    {
        internal Document(Database db, string name)
        {
            Database = db; Name = name; Editor = new Editor(this);
            HostApplicationServices.WorkingDatabase = db;
        }
        public Database Database { get; private set; }
        public Editor Editor { get; private set; }
        public string Name { get; internal set; }
        public Autodesk.AutoCAD.DatabaseServices.TransactionManager TransactionManager => Database.TransactionManager;

        public event CommandEventHandler CommandWillStart, CommandEnded, CommandCancelled;
        public event EventHandler ImpliedSelectionChanged;

        internal void RaiseImplied() => ImpliedSelectionChanged?.Invoke(this, EventArgs.Empty);

        // The host raises these around each command it runs.
        internal void RaiseStart(string name) => CommandWillStart?.Invoke(this, new CommandEventArgs(name));
        internal void RaiseEnd(string name, int how)
        {
            var e = new CommandEventArgs(name);
            (how == 0 ? CommandEnded : CommandCancelled)?.Invoke(this, e);
        }

        // OPEN replaces the drawing of the one document, with a new editor as a newly opened document has.
        internal void Replace(Database db, string name)
        {
            Database = db; Name = name; Editor = new Editor(this);
            HostApplicationServices.WorkingDatabase = db;
            Core.Application.SetInternal("DWGTITLED", (short)1);
        }

        public DocumentLock LockDocument() => new DocumentLock();

        // The text runs when the current command gives back the command line, or answers the prompt that waits.
        public void SendStringToExecute(string command, bool activate, bool wrapUpInactiveDoc, bool echoCommand) { Script.Send(command); }

        public void CloseAndSave(string fileName) { Database.SaveAs(fileName, DwgVersion.Current); Name = fileName; }
        public void CloseAndDiscard() { }
    }

    public partial class DocumentCollection : IEnumerable
    {
        readonly List<Document> docs = new List<Document>();
        internal DocumentCollection() { }
        internal void Add(Document d) { docs.Add(d); DocumentCreated?.Invoke(this, new DocumentCollectionEventArgs(d)); }

        public Document MdiActiveDocument { get => docs.Count > 0 ? docs[0] : null; set { } }
        public int Count => docs.Count;
        public IEnumerator GetEnumerator() => docs.GetEnumerator();

        public event DocumentCollectionEventHandler DocumentCreated, DocumentToBeDestroyed, DocumentBecameCurrent, DocumentActivated;

        // Only one drawing is open: opening one closes it and reads the other into that document, raising the events of both.
        public Document Open(string fileName, bool forReadOnly) => Open(fileName);
        public Document Open(string fileName)
        {
            var db = new Database(false, true);
            db.ReadDwgFile(fileName, FileShare.ReadWrite, true, "");
            DocumentToBeDestroyed?.Invoke(this, new DocumentCollectionEventArgs(MdiActiveDocument));
            MdiActiveDocument.Replace(db, fileName);
            DocumentCreated?.Invoke(this, new DocumentCollectionEventArgs(MdiActiveDocument));
            DocumentBecameCurrent?.Invoke(this, new DocumentCollectionEventArgs(MdiActiveDocument));
            return MdiActiveDocument;
        }
    }
}
