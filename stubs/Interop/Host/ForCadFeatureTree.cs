// Stand-in for the CAM host's API, what the CAD feature tree (051) needs: a CAD file knows the
// collection it is in (and the file it is linked into), so updating or restoring its link raises
// that collection's events and leaves the file unchanged; a work coordinate's plane can be set.
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostCadFile
    {
        public HostCadFile()
        {
            HostCadFiles.Owner = this;
        }

        // The collection the file is in.
        internal HostCadFiles Collection { get; set; }
    }

    public partial class HostCadFiles
    {
        // The CAD file whose linked files these are (none for the document's).
        internal HostCadFile Owner { get; set; }

        private void Joined(HostCadFile file)
        {
            file.Collection = this;
            if (Owner != null)
                file.Parent = Owner;
        }

        internal void Updated(HostCadFile file)
        {
            bool cancel = false;
            BeforeUpdate?.Invoke(file, ref cancel);
            if (cancel)
                return;
            file.Status = espCadFileStatus.espCadFileStatusUnchanged;
            AfterUpdate?.Invoke(file);
        }

        internal void Restored(HostCadFile file)
        {
            file.Status = espCadFileStatus.espCadFileStatusUnchanged;
            OnModify?.Invoke(file);
        }
    }

    public partial class HostWorkCoordinate
    {
        public ESPPLANE get_WorkPlane() => Plane;

        public void set_WorkPlane(ref ESPPLANE pVal)
        {
            HostPlane.X = pVal.X;
            HostPlane.Y = pVal.Y;
            HostPlane.Z = pVal.Z;
            HostPlane.Ux = pVal.Ux;
            HostPlane.Uy = pVal.Uy;
            HostPlane.Uz = pVal.Uz;
            HostPlane.Vx = pVal.Vx;
            HostPlane.Vy = pVal.Vy;
            HostPlane.Vz = pVal.Vz;
            HostPlane.Wx = pVal.Wx;
            HostPlane.Wy = pVal.Wy;
            HostPlane.Wz = pVal.Wz;
        }
    }
}
