// Stand-in for the CAM host: what the Operations tab (017) needs of the document besides the
// plain objects: the host's editing pages and NC code command (GUI), the NC code list of
// operations, the stock automation that follows the operations' rebuilds, the operations' batch
// mode, and deleting an object from the collection that holds it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Esprit;
using EspritConstants;

namespace Esprit
{
    public partial interface IOperations
    {
        bool BatchMode { get; set; }
    }
}

namespace CamHost
{
    public partial class HostDocument
    {
        private HostGUI gui;
        private HostNCCode ncCode;
        private HostStockAutomation stockAutomation;

        public HostGUI HostGUI => gui ?? (gui = new HostGUI(this));
        public HostNCCode HostNCCode => ncCode ?? (ncCode = new HostNCCode(this));
        public HostStockAutomation HostStockAutomation => stockAutomation ?? (stockAutomation = new HostStockAutomation(this));
        public StockAutomation StockAutomation => HostStockAutomation;

        // Deletes an object: from the collection of its kind (which tells the graphics collection),
        // or from the graphics collection alone.
        public void DeleteObject(HostGraphicObject g)
        {
            foreach (var p in typeof(HostDocument).GetProperties())
            {
                if (!IsObjectCollection(p.PropertyType))
                    continue;
                var collection = p.GetValue(this, null);
                if ((bool)p.PropertyType.GetMethod("Contains", new[] { typeof(object) }).Invoke(collection, new object[] { g }))
                {
                    p.PropertyType.GetMethod("Remove", new[] { typeof(object) }).Invoke(collection, new object[] { g });
                    return;
                }
            }
            HostGraphicsCollection.RemoveObject(g);
        }

        private static bool IsObjectCollection(Type t)
        {
            for (; t != null; t = t.BaseType)
                if (t.IsGenericType && t.GetGenericTypeDefinition() == typeof(HostObjectCollection<>))
                    return true;
            return false;
        }
    }

    public partial class HostOperations
    {
        // While on, the host defers the operations' rebuilds to the user.
        public bool BatchMode { get; set; }
    }

    // The host's editing pages and NC code command. The pages are the host program's: it answers
    // Editing (true for OK); with no program to show them, an edit is cancelled. Technologies and
    // tools are edited on a copy that OK copies back.
    public partial class HostGUI : GUI
    {
        private readonly HostDocument document;

        public HostGUI(HostDocument document)
        {
            this.document = document;
        }

        // What is edited ("Technology", "Tool", "MachineSetup") and the object; true for OK.
        public event Func<string, object, bool> Editing;

        private espGuiReturnVal Edit(string what, object item)
        {
            bool ok = Editing != null && Editing(what, item);
            return (espGuiReturnVal)(ok ? 0 : 1);
        }

        private espGuiReturnVal EditCopy(string what, object item)
        {
            if (!(item is ValvaFen.ITechnology technology))
                return Edit(what, item);
            string oldId = (technology as ValvaFen.Tool)?.ToolID;
            var copy = technology.Duplicate();
            var result = Edit(what, copy);
            if (result == 0)
            {
                copy.CopyTo(technology, true);
                if (what == "Tool")
                    document.HostTools.RaiseModify(oldId, 0, technology);
            }
            return result;
        }

        public espGuiReturnVal EditTechnology(object Tech) => EditCopy("Technology", Tech);

        public espGuiReturnVal EditTool(object Tool) => EditCopy("Tool", Tool);

        public espGuiReturnVal EditMachineSetup()
        {
            bool lathe = document.MachiningMode == espMachiningMode.espMachiningModeLathe || document.MachiningMode == espMachiningMode.espMachiningModeTurning
                || document.MachiningMode == espMachiningMode.espMachiningModeSwissTurning || document.MachiningMode == espMachiningMode.espMachiningModeMillTurn;
            var result = Edit("MachineSetup", lathe ? (object)document.HostLatheMachineSetup : document.HostMillMachineSetup);
            if (result == 0)
            {
                if (lathe)
                    document.HostLatheMachineSetup.RaiseModify();
                else
                    document.HostMillMachineSetup.RaiseModify();
            }
            return result;
        }

        // The host's NC code command posts the operations the NC code list holds.
        public void NCCode(bool ResetCL)
        {
            document.HostNCCode.Post(ResetCL);
        }

        public void NCCodeAdvanced(bool ResetCL)
        {
            document.HostNCCode.Post(ResetCL);
        }

        public espFileOpenRetVal OpenFile(out string FileName, object MergeOption, object FileType) => throw new NotSupportedException("IGUI.OpenFile is not done by the CAM host stand-in.");
        public espGuiReturnVal EditWorkCoordinate(WorkCoordinate WorkCoordinate) => throw new NotSupportedException("IGUI.EditWorkCoordinate is not done by the CAM host stand-in.");

        // A lathe turret's or station's page (the tool tab, 050); OK reports the setup changed.
        public void EditStation(int turretIndex, int stationIndex)
        {
            var turret = document.HostLatheMachineSetup.HostTurrets.Get(turretIndex) as HostTurret;
            if (turret != null && Edit("Station", turret.HostStations.Get(stationIndex)) == 0)
                document.HostLatheMachineSetup.RaiseModify();
        }

        public void EditTurret(int turretIndex)
        {
            if (Edit("Turret", document.HostLatheMachineSetup.HostTurrets.Get(turretIndex)) == 0)
                document.HostLatheMachineSetup.RaiseModify();
        }
        public void NCCodeSettings() => throw new NotSupportedException("IGUI.NCCodeSettings is not done by the CAM host stand-in.");

        public event _IGUIEvents_BeforeWorkCoordinateEditEventHandler BeforeWorkCoordinateEdit;
    }

    // The NC code list: the operations added, posted to an NC file. The post processor is not
    // rebuilt: the file lists each operation's block (number, name, technology and tool).
    public partial class HostNCCode : NCCode
    {
        private readonly HostDocument document;
        private readonly List<Operation> operations = new List<Operation>();

        public HostNCCode(HostDocument document)
        {
            this.document = document;
        }

        public IList<Operation> Operations => operations;

        public void Add(object Operations)
        {
            foreach (var o in Operations as IEnumerable ?? new[] { Operations })
                if (o is Operation op && !operations.Contains(op))
                    operations.Add(op);
        }

        public void AddAll()
        {
            Add(document.HostOperations.ToArray());
        }

        // Writes the blocks of the listed operations to the file, in document order.
        public void Execute(string MachineFormat, string NCCodefileName, object PostOption)
        {
            var text = new StringBuilder();
            text.AppendLine("%");
            text.AppendLine("(" + document.Name + (string.IsNullOrEmpty(MachineFormat) ? "" : " - " + MachineFormat) + ")");
            int n = 0;
            foreach (Operation op in document.HostOperations)
            {
                if (!operations.Contains(op) || op.Suppress)
                    continue;
                n++;
                var t = op.Technology as ValvaFen.ITechnology;
                string tool = t != null && t.HasClCode(498) ? Convert.ToString(t[498].Value) : "";
                text.AppendLine(string.Format("N{0} ({1} - {2}{3})", n * 10, op.Name, t?.TechnologyType, tool == "" ? "" : ", tool " + tool));
            }
            text.AppendLine("M30");
            text.AppendLine("%");
            File.WriteAllText(NCCodefileName, text.ToString());
            OnExecute?.Invoke(MachineFormat, NCCodefileName, default(espNCCodeType));
        }

        internal void Post(bool resetCL)
        {
            string file = Path.Combine(document.HostApplication.TempDir, (document.Name ?? "Document") + ".nc");
            Execute("", file, Type.Missing);
            document.HostApplication.HostOutputWindow.Text("NC code of " + operations.Count + " operation(s): " + file);
            operations.Clear();
        }

        public void ListCutterLocationFile() => throw new NotSupportedException("INCCode.ListCutterLocationFile is not done by the CAM host stand-in.");
        public string CreateNCOutput(NCOutput ppNCOutput, object PostOption) => throw new NotSupportedException("INCCode.CreateNCOutput is not done by the CAM host stand-in.");
        public Array CreateNCOutputAll(object PostOption) => throw new NotSupportedException("INCCode.CreateNCOutputAll is not done by the CAM host stand-in.");

        public event _INCCodeEvents_OnExecuteEventHandler OnExecute;
        public event _INCCodeEvents_OnCreateNCOutputEventHandler OnCreateNCOutput;
    }

    // Stock automation: after an operation is rebuilt, the stock it leaves is calculated again;
    // the calculation reports its start, progress and end.
    public partial class HostStockAutomation : StockAutomation
    {
        private readonly HostDocument document;

        public HostStockAutomation(HostDocument document)
        {
            this.document = document;
            document.HostOperations.AfterRebuild += Calculate;
        }

        private void Calculate(object Operation)
        {
            OnCalculationStart?.Invoke(Operation);
            for (int percent = 50; percent <= 100; percent += 50)
                OnCalculationProgress?.Invoke(Operation, percent);
            OnCalculationEnd?.Invoke(Operation);
        }

        // Operations after a modified one need their stock again.
        public void RaiseNeedsRecalculation(object Operation) => OnNeedsRecalculation?.Invoke(Operation);

        public espStockAutomationState GetState(Operation Operation) => throw new NotSupportedException("IStockAutomation.GetState is not done by the CAM host stand-in.");
        public bool GetSpindleStartStocks(int spindleID, Operation Operation, out Array pSimFiles) => throw new NotSupportedException("IStockAutomation.GetSpindleStartStocks is not done by the CAM host stand-in.");
        public bool GetSpindleEndStocks(int spindleID, Operation Operation, out Array pSimFiles) => throw new NotSupportedException("IStockAutomation.GetSpindleEndStocks is not done by the CAM host stand-in.");

        public event _IStockAutomationEvents_OnCalculationStartEventHandler OnCalculationStart;
        public event _IStockAutomationEvents_OnCalculationEndEventHandler OnCalculationEnd;
        public event _IStockAutomationEvents_OnCalculationAbortEventHandler OnCalculationAbort;
        public event _IStockAutomationEvents_OnCalculationErrorEventHandler OnCalculationError;
        public event _IStockAutomationEvents_OnCalculationProgressEventHandler OnCalculationProgress;
        public event _IStockAutomationEvents_OnNeedsRecalculationEventHandler OnNeedsRecalculation;
        public event _IStockAutomationEvents_OnModeChangeEventHandler OnModeChange;
    }
}
