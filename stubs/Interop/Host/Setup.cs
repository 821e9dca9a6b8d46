// Stand-in for the CAM host's machine setups, display settings, simulation and visual
// attributes: plain objects holding what the document and its add-ins set.
using System;
using System.Collections.Generic;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostLatheMachineSetup : LatheMachineSetup
    {
        public HostTurrets HostTurrets { get; } = new HostTurrets();
        public Turrets Turrets => HostTurrets;
        public HostSpindles HostSpindles { get; } = new HostSpindles();
        public Spindles Spindles => HostSpindles;
        public HostSteadyRests HostSteadyRests { get; } = new HostSteadyRests();
        public SteadyRests SteadyRests => HostSteadyRests;
        public HostHeads HostHeads { get; } = new HostHeads();
        public Heads Heads => HostHeads;

        public event _IMachineSetupEvents_OnModifyEventHandler OnModify;

        public void RaiseModify()
        {
            OnModify?.Invoke();
        }
    }

    public partial class HostMillMachineSetup : MillMachineSetup
    {
        public HostStations HostCustomTurretStations { get; } = new HostStations();
        public Stations CustomTurretStations => HostCustomTurretStations;

        public event _IMachineSetupEvents_OnModifyEventHandler OnModify;

        public void RaiseModify()
        {
            OnModify?.Invoke();
        }
    }

    public partial class HostEDMMachineSetup : EDMMachineSetup
    {
    }

    // The machine setup's turrets, stations, spindles, steady rests and heads.
    public partial class HostTurrets : HostCollection<Turret>, Turrets
    {
        public Turret this[object Index] => Get(Index);
    }

    public partial class HostStations : HostCollection<Station>, Stations
    {
        public Station this[object Index] => Get(Index);
    }

    public partial class HostSpindles : HostCollection<Spindle>, Spindles
    {
        public Spindle this[object Index] => Get(Index);
    }

    public partial class HostSteadyRests : HostCollection<SteadyRest>, SteadyRests
    {
        public SteadyRest this[object Index] => Get(Index);
    }

    public partial class HostHeads : HostCollection<Head>, Heads
    {
        public Head this[object Index] => Get(Index);
    }

    public partial class HostGroupDisplay : GroupDisplay
    {
        public HostZebraParameters HostZebraParameters { get; } = new HostZebraParameters();
        public ZebraParameters ZebraParameters => HostZebraParameters;
        public HostNormalsParameters HostNormalsParameters { get; } = new HostNormalsParameters();
        public NormalsParameters NormalsParameters => HostNormalsParameters;
        public HostCurvatureParameters HostCurvatureParameters { get; } = new HostCurvatureParameters();
        public CurvatureParameters CurvatureParameters => HostCurvatureParameters;
        public espGroupPlottingMethod PlottingMethod { get; set; }

        public void Reset()
        {
            HostZebraParameters.Color1 = 0;
            HostZebraParameters.Color2 = 0xFFFFFF;
            HostNormalsParameters.Color = 0xFF;
            HostCurvatureParameters.Map = new COLORVALUEPAIR[0];
        }
    }

    public partial class HostZebraParameters : ZebraParameters
    {
    }

    public partial class HostNormalsParameters : NormalsParameters
    {
    }

    public partial class HostCurvatureParameters : CurvatureParameters
    {
        public Array Map { get; set; } = new COLORVALUEPAIR[0];

        Array ICurvatureParameters.get_Map()
        {
            return Map;
        }

        void ICurvatureParameters.set_Map(ref Array pVal)
        {
            Map = pVal;
        }
    }

    // The document's simulation: the operations it is asked to play, and its events.
    public partial class HostSimulation : Simulation
    {
        private readonly HostDocument document;

        public HostSimulation(HostDocument document)
        {
            this.document = document;
            Tolerance = 0.01;
        }

        public double Tolerance { get; set; }
        public uint ToolHolderColor { get; set; }
        public object CustomSimulationObject { get; private set; }

        // Switches to the machine simulation an add-in built.
        public void ActivateCustomSimulation(object Simulation)
        {
            CustomSimulationObject = Simulation;
        }

        // The renderer is not rebuilt: one blank picture of the part after each operation, named
        // prefix, "AfterOp" and the operation's key (the name the report generator's templates
        // ask for). Written through a file stream, so that the folder's path is mapped as a file's.
        public void GenerateImages(string FileDirectory, string FilePrefix, espImageFormatType Format, int Width, int Height)
        {
            foreach (var op in document.HostOperations.ToArray())
            {
                // Format is not used here: every picture is saved as a BMP with a .bmp extension,
                // whatever image format the caller passes.
                using (var b = new System.Drawing.Bitmap(Math.Max(1, Width), Math.Max(1, Height)))
                using (var file = System.IO.File.Create(FileDirectory + "/" + FilePrefix + "AfterOp" + op.Key + ".bmp"))
                    b.Save(file, System.Drawing.Imaging.ImageFormat.Bmp);
            }
        }

        public void PlayMultiple(object Ops)
        {
            StartMachineSimulation();
            OnBegin?.Invoke();
            foreach (var op in Ops as System.Collections.IEnumerable ?? new object[0])
            {
                OnOperationStart?.Invoke(op);
                SimulateToolOf(op);
                OnSimulateOperation?.Invoke(op);
                OnOperationEnd?.Invoke(op);
            }
            OnEnd?.Invoke();
            OnComplete?.Invoke();
        }

        public void Play()
        {
            OnPlay?.Invoke();
            PlayMultiple(document.HostOperations.ToArray());
        }

        public void Stop()
        {
            OnStop?.Invoke();
        }

        public void Pause()
        {
            OnPause?.Invoke();
        }

        /// <summary>
        /// Steps is not used and nothing moves in this stub: each call raises OnStep once, and
        /// OnMultiStep is never raised.
        /// </summary>
        public void Step(int Steps)
        {
            OnStep?.Invoke();
        }

        /// <summary>
        /// Steps is not used in this stub: each call raises OnStepBack once, and OnMultiStepBack is
        /// never raised.
        /// </summary>
        public void StepBack(int Steps)
        {
            OnStepBack?.Invoke();
        }

        public event _ISimulationEvents_OnSimulateOperationEventHandler OnSimulateOperation;
        public event _ISimulationEvents_OnBeginEventHandler OnBegin;
        public event _ISimulationEvents_OnEndEventHandler OnEnd;
        public event _ISimulationEvents_OnStopEventHandler OnStop;
        public event _ISimulationEvents_OnPauseEventHandler OnPause;
        public event _ISimulationEvents_OnPlayEventHandler OnPlay;
        public event _ISimulationEvents_OnStepEventHandler OnStep;
        public event _ISimulationEvents_OnMultiStepEventHandler OnMultiStep;
        public event _ISimulationEvents_OnSimulateToolEventHandler OnSimulateTool;
        public event _ISimulationEvents_AfterBeginEventHandler AfterBegin;
        public event _ISimulationEvents_OnCompleteEventHandler OnComplete;
        public event _ISimulationEvents_OnOperationStartEventHandler OnOperationStart;
        public event _ISimulationEvents_OnOperationEndEventHandler OnOperationEnd;
        public event _ISimulationEvents_OnToolCancelEventHandler OnToolCancel;
        public event _ISimulationEvents_OnStepBackEventHandler OnStepBack;
        public event _ISimulationEvents_OnMultiStepBackEventHandler OnMultiStepBack;
        public event _ISimulationEvents_OnSimulateToolPathItemEventHandler OnSimulateToolPathItem;
    }

    // How an object is drawn highlighted: the document's visual attributes.
    public partial class HostVisualAttribute : VisualAttribute
    {
        public object Object { get; set; }
        public uint Color { get; set; }
        public espLineType LineType { get; set; }
        public espLineWeight LineWeight { get; set; }
        public bool Transparent { get; set; }
        public HostVectorVisualAttribute HostU { get; } = new HostVectorVisualAttribute();
        public HostVectorVisualAttribute HostV { get; } = new HostVectorVisualAttribute();
        public HostVectorVisualAttribute HostW { get; } = new HostVectorVisualAttribute();
        public IVectorVisualAttribute U => HostU;
        public IVectorVisualAttribute V => HostV;
        public IVectorVisualAttribute W => HostW;
    }

    // One NC output of the document: the NC file and the post processors that write it.
    public partial class HostNCOutput : NCOutput
    {
        private readonly List<string> posts = new List<string>();

        public bool Enabled { get; set; } = true;
        public string NCFileName { get; set; }
        public string NCFileFolder { get; set; }
        public string NCFileExtension { get; set; }
        public string[] PostProcessorFileNames => posts.ToArray();

        public void AddPostProcessorFile(string postProcessorName)
        {
            posts.Add(postProcessorName);
        }

        public void RemovePostProcessorFile(object vbIndex)
        {
            posts.RemoveAt(Convert.ToInt32(vbIndex) - 1);
        }

        public void RemoveAllPostProcessors()
        {
            posts.Clear();
        }
    }

    public partial class HostVectorVisualAttribute : IVectorVisualAttribute
    {
    }

    public partial class HostVisualAttributes : HostCollection<VisualAttribute>, VisualAttributes
    {
        public VisualAttribute this[object Index] => Get(Index);

        // What the document draws changed (the host's view follows).
        public event Action Changed;

        public void Add(VisualAttribute pVal)
        {
            AddItem(pVal);
            Changed?.Invoke();
        }

        public void Insert(int Index, VisualAttribute pVal)
        {
            base.Insert(Index, pVal);
            Changed?.Invoke();
        }

        // The attribute drawn for that object, if any.
        public VisualAttribute Find(object TheObject)
        {
            foreach (var a in Items)
                if (ReferenceEquals(a.Object, TheObject))
                    return a;
            return null;
        }

        public int IndexOf(VisualAttribute VisualAttribute)
        {
            return base.IndexOf(VisualAttribute);
        }

        public bool Contains(VisualAttribute VisualAttribute)
        {
            return base.Contains(VisualAttribute);
        }

        public override void Remove(object IndexOrObject)
        {
            if (IndexOrObject is VisualAttribute a)
                Items.Remove(a);
            else
                base.Remove(IndexOrObject);
            Changed?.Invoke();
        }

        public override void RemoveAll()
        {
            base.RemoveAll();
            Changed?.Invoke();
        }
    }
}
