/*
 * Adapts the IMapi interface onto a CMapiWrapper: each IMapi member checks that m_mapiWrapper is
 * set, forwards its arguments unchanged and returns the wrapper's answer. When no wrapper is held,
 * the boolean operations return false and the DefaultProfile, Profiles and GetFolderCollection
 * getters return null, so callers see the same result as a failed call. Both Initialize overloads
 * route into Init. Status and log notifications coming back from the wrapper are relayed to this
 * layer's own listeners through RaiseStatus and RaiseLog.
 */
using System.Collections;

using MapiLibrary;
using MapiModule;

namespace MapiWrapper
{
	/// <summary>
	/// Signature for status notifications that carry a single MapiEvent; CMapiWrapper.Status is
	/// declared with it.
	/// </summary>
	public delegate void StatusEventHandler (MapiLibrary.MapiEvent mevent);

	/// <summary>
	/// The inherited layer from IMapi Interface.
	/// This is a wrapper class for IMapi Interface which forwards the IMapi 
	/// calls to the underlying CMapiWrapper object.
	/// </summary>
	public partial class CMapiLayer : MapiModule.IMapi
	{
		/// <summary>
		/// IsInitialized reports this flag without looking at m_mapiWrapper, so "initialized" and
		/// "wrapper present" are separate conditions a caller may need to check apart.
		/// </summary>
		private bool m_bComponentInitialized;
		private bool m_bDisposed;
		
		/// <summary>
		/// Category ID used for logging
		/// </summary>
		private string m_categoryID;
				
		/// <summary>
		/// This is an instance of the underlying Mapiwrapper object
		/// </summary>
		private CMapiWrapper m_mapiWrapper = null;
		
		/// <summary>
		/// The log object, used to log
		/// </summary>
		private bool m_bLogged = false;
		private MapiLibrary.Log m_Logger = null ;

		#region IMapi Members
		
		/// <summary>
		/// Passes the profile name straight to Init; the parameterless overload below passes null
		/// in its place.
		/// </summary>
		public override long Initialize (string profileName)
		{
			return Init(profileName);
		}
		
	
		public override long Initialize ()
		{
			return Init(null);
		}
		
		public override bool IsInitialized
		{
			get
			{
				return this.m_bComponentInitialized;
			}
		}
		
		/// <summary>
		/// MarshalAs U1 makes the bool cross to unmanaged callers as a one-byte value instead of
		/// the default four-byte Win32 BOOL; every bool-returning method here carries it, though
		/// the IsInitialized property does not.
		/// </summary>
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool IsSupported(MapiLibrary.Folders.FolderItem folder)
		{
			bool result=false;
			// A false result can mean either that the folder is not supported or that no wrapper
			// is attached; the caller cannot tell the two apart.
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.IsSupported(folder);
			}
			return result;
		}
		
		public override string DefaultProfile
		{
			get
			{
				string result=null;
				if(m_mapiWrapper !=null)
				{
					// Null here means no wrapper is attached, not that the wrapper found no
					// default profile.
					result=m_mapiWrapper.GetDefaultProfile();
				}
				return result;

			}
		}
		
		public override MapiLibrary.Profiles Profiles
		{
			get
			{
				MapiLibrary.Profiles result=null;
				
				if(m_mapiWrapper!=null)
				{
					// The wrapper refills one Profiles object in place and returns it on every
					// call, so a reference the caller kept from an earlier read changes when this
					// property is read again.
					result=m_mapiWrapper.GetProfiles();
				}
				return result;
			}
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool EnumerateFolders(int folderRestrict)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				// The wrapper clears its folder list before enumerating, so after this call
				// GetFolderCollection holds only folders from this enumeration.
				result=m_mapiWrapper.EnumerateFolders(folderRestrict);
			}
			return result;
		}
		
		public override System.Collections.ArrayList GetFolderCollection
		{
			get
			{
				System.Collections.ArrayList result=null;
				if(m_mapiWrapper != null)
				{
					// The wrapper returns a new ArrayList copied from its folder collection, so
					// adding or removing entries here leaves the wrapper's list alone; the folder
					// objects themselves are shared.
					result=m_mapiWrapper.GetFolderCollection();
				}
				return result;
			}
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool GetContents(MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				// The wrapper also returns false for a null component without reaching the MAPI
				// helper.
				result=m_mapiWrapper.GetContents(icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool UpdateContents(int eventType, string fileName)
		{
			// Not implemented
			return false;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool ReadContact(MapiLibrary.ContactItem contact)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				// Like the other item calls below, the item object is passed by reference, so
				// whatever the wrapper fills into it is visible to the caller.
				result=m_mapiWrapper.ReadContact(contact);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool WriteContact(MapiLibrary.ContactItem contact)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.WriteContact(contact);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool DeleteContact(MapiLibrary.ContactItem contact, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				// The component tells the wrapper which container the contact belongs to; the same
				// pairing applies to the task and calendar delete and create calls.
				result=m_mapiWrapper.DeleteContact(contact, icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool CreateContact(MapiLibrary.ContactItem contact, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.CreateContact(contact, icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool ReadContactFromMessage(string filename, MapiLibrary.ContactItem contact)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				// Reads a contact from the named file into the supplied ContactItem rather than
				// from a folder component.
				result=m_mapiWrapper.ReadContactFromMessage(filename, contact);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool ReadTask(MapiLibrary.TaskItem task)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.ReadTask(task);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool WriteTask(MapiLibrary.TaskItem task)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.WriteTask(task);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool DeleteTask(MapiLibrary.TaskItem task, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.DeleteTask(task, icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool CreateTask(MapiLibrary.TaskItem task, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.CreateTask(task, icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool ReadCalendar(MapiLibrary.CalendarItem calendar)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.ReadCalendar(calendar);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool WriteCalendar(MapiLibrary.CalendarItem calendar)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.WriteCalendar(calendar);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool DeleteCalendar(MapiLibrary.CalendarItem calendar, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.DeleteCalendar(calendar, icomponent);
			}
			return result;
		}
		
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		public override bool CreateCalendar(MapiLibrary.CalendarItem calendar, MapiLibrary.Component icomponent)
		{
			bool result=false;
			if(m_mapiWrapper != null)
			{
				result=m_mapiWrapper.CreateCalendar(calendar, icomponent);
			}
			return result;
		}
		
		#endregion // IMapi Implementation
		
		#region Events from CMapiWrapper
		
		// Mapi specific event handler
		protected void mapiWrapper_Status(MapiLibrary.MapiEvent mevent)
		{
			// Relays a status event from the wrapper to this layer's subscribers; it only runs
			// once it has been attached to the wrapper's Status event.
			this.RaiseStatus(mevent); 
		}
		
		// Mapi specific event handler
		protected void mapiWrapper_Log(string category, MapiLibrary.Log.ESeverity severity, string text)
		{
			// Matches the wrapper's LogEvent handler signature and passes category, severity and
			// text on unchanged.
			this.RaiseLog (category, severity, text);
		}
				
		#endregion // Events from CMapiWrapper

	}
}
