/*
 * Holds one process-wide CMapiWrapper that fronts a CMapiHelper, turning each public call into the
 * matching helper call. Every helper-backed operation first checks m_pMapiHelper, so once
 * Uninitialize drops the helper they return false or null, or do nothing, instead of calling it.
 * Folder, contact and profile data live in fields shared across calls: EnumerateFolders and
 * GetContents clear them before work, and the collection getters hand out copies. Notifications
 * leave through the Status and LogEvent events, with Debug, Info, Warning and Error tagging log
 * lines with m_categoryID.
 */
using System.Collections;

using MapiLibrary;
using MapiModule;

namespace MapiWrapper
{
	/// <summary>
	/// This is the main MAPI Wrapper class.
	/// 
	/// </summary>
	public partial class CMapiWrapper
	{
		#region Singleton 

		/// <summary>
		/// Shared instance handed out by Instance(); Terminate() resets it so the next Instance()
		/// call builds a new object.
		/// </summary>
		private static CMapiWrapper instance;

		/// <summary>
		/// Creates the object on first use and returns that same object on later calls until
		/// Terminate clears it.
		/// </summary>
		public static CMapiWrapper Instance()
		{
			// Instance() implements a singleton pattern for this class
			if(instance == null)
			{
				instance = new CMapiWrapper();
			}
			return instance;
		}

		/// <summary>
		/// Only drops the static reference; it does not call Uninitialize, so the helper of the old
		/// instance is not released here.
		/// </summary>
		public static void Terminate()
		{
			instance = null;
		}

		#endregion // Singleton
		
		#region Events
		
		public event StatusEventHandler Status;
		/// <summary>
		/// Raises Status only when at least one handler is attached, since invoking a null delegate
		/// would throw NullReferenceException.
		/// </summary>
		protected void raise_Status(MapiEvent mevent)
		{
			if(Status!=null)
			{
				Status(mevent);
			}
		}

		public event MapiLibrary.Log.LogHandler LogEvent;
		protected void raise_LogEvent(string category, MapiLibrary.Log.ESeverity severity, string text)
		{
			if(LogEvent!=null)
			{
				LogEvent(category, severity, text);
			}
		}

		#endregion // Events

		#region Internal MAPI Variables

		/// <summary>
		/// Cleared by Uninitialize; the helper-backed methods test m_pMapiHelper, not this flag.
		/// </summary>
		protected bool m_bInitialized;
		protected string m_categoryID;

		/// <summary>
		/// Target of every forwarded operation; null is treated by each method as failure.
		/// </summary>
		protected CMapiHelper m_pMapiHelper;
		protected Folders m_pFolders;
		protected ItemsCol m_pContacts;
		protected Profiles m_pProfiles;

		protected MapiModule.IMapi m_pIMapi;

		#endregion // Internal MAPI Variables

		#region MAPI Helper methods

		/// <summary>
		/// Releases the helper and clears m_bInitialized, reporting true even when no helper
		/// existed, so a second call just repeats the flag reset.
		/// </summary>
		public bool Uninitialize()
		{
			// deinitialize MAPI helper
			if(m_pMapiHelper!=null)
			{
				m_pMapiHelper.uninitialize();
				m_pMapiHelper=null;
			}

			// delete all
			m_bInitialized=false;

			return true;
		}
		
		public bool MapiInitialize()
		{
			bool result=false;
			if(m_pMapiHelper !=null)
			{
				result=m_pMapiHelper.mapiInitialize();
			}
			return result;
		}

		public void MapiUnInitialize()
		{
			if(m_pMapiHelper !=null)
			{
				m_pMapiHelper.mapiUnInitialize();
			}
		}

		/// <summary>
		/// The &amp;&amp; short-circuits, so a missing helper returns false without attempting a
		/// log-in.
		/// </summary>
		public bool LogIn(string profileName)
		{
			if(m_pMapiHelper !=null && m_pMapiHelper.mapiLogIn(profileName))
			{
				return true;
			}
			return false;
		}

		public void LogOut()
		{
			if(m_pMapiHelper !=null)
			{
				m_pMapiHelper.mapiLogOut();
			}
		}
	
		/// <summary>
		/// This function fills and returns the MAPI profiles.
		/// </summary>
		/// <returns>
		/// The MAPI profiles, or null when no MAPI helper is available
		/// </returns>
		public MapiLibrary.Profiles GetProfiles()
		{
			if(m_pMapiHelper!=null)
			{
				// Fills the existing m_pProfiles object in place and returns that same object, so
				// every caller shares it.
				m_pMapiHelper.getProfiles(m_pProfiles, false);
				return m_pProfiles;
			}
			return null;
		}
	
		public bool IsSupported(Folders.FolderItem folder)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.isSupported(folder);
			}
			return false;
		}

		public bool EnumerateFolders(int folderRestrict)
		{
			if(m_pMapiHelper !=null)
			{
				// Clears both the folder object and its collection before enumeration so folders
				// from an earlier call do not remain beside the new ones.
				m_pFolders.Clear();
				m_pFolders.GetCollection.Clear();
				// get all the folders
				return m_pMapiHelper.enumerateFolders(m_pFolders, folderRestrict);
			}

			return false;
		}

		public void DisplayFolders()
		{
			if(m_pMapiHelper !=null)
			{
				m_pFolders.GetRoot.Display(1);
			}
		}

		public System.Collections.ArrayList GetFolderCollection() 
		{
			// Copies the element references into a new ArrayList: callers may change the list
			// without touching m_pFolders, but the folder items are shared.
			return new System.Collections.ArrayList(m_pFolders.GetCollection);
		}

		public bool GetContents(Component iComponent)
		{
			// A null component is rejected before the helper is called; past that check
			// m_pContacts is cleared first, so earlier entries are dropped whether or not the
			// helper succeeds.
			if(m_pMapiHelper !=null && iComponent != null)
			{
				m_pContacts.Clear();
				return m_pMapiHelper.getContents(iComponent);
			}
			return false;
		}

		public System.Collections.ArrayList GetContactsCollection() 
		{
			return new System.Collections.ArrayList(m_pContacts.GetCollection);
		}

		public bool ReadContact(ContactItem contact)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.readContact(contact);
			}
			return false;
		}

		public bool WriteContact(ContactItem contact)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.writeContact(contact);
			}
			return false;
		}

		public bool DeleteContact(ContactItem contact, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.deleteContact(contact, iComponent);
			}
			return false;
		}

		public bool CreateContact(ContactItem contact, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.createContact(contact, iComponent);
			}
			return false;
		}

		public bool ReadContactFromMessage(string filename, ContactItem contact)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.readContactFromMessage(filename, contact);
			}
			return false;
		}

		public bool ReadTask(TaskItem task)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.readTask(task);
			}
			return false;
		}

		public bool WriteTask(TaskItem task)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.writeTask(task);
			}
			return false;
		}

		public bool DeleteTask(TaskItem task, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.deleteTask(task, iComponent);
			}
			return false;
		}

		public bool CreateTask(TaskItem task, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.createTask(task, iComponent);
			}
			return false;
		}

		//
		// read/write calendar
		//
		public bool ReadCalendar(CalendarItem calendar)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.readCalendar(calendar);
			}
			return false;
		}

		public bool WriteCalendar(CalendarItem calendar)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.writeCalendar(calendar);
			}
			return false;
		}

		/// <summary>
		/// Delete calendar item
		/// </summary>
		/// <param name="calendar">Calendar item to be deleted</param>
		/// <param name="iComponent">Component where the calendar item belongs to</param>
		/// <returns>
		/// True - success
		/// False - fail to delete calendar item
		/// </returns>
		public bool DeleteCalendar(CalendarItem calendar, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.deleteCalendar(calendar, iComponent);
			}
			return false;
		}

		/// <summary>
		/// Create calendar item
		/// </summary>
		/// <param name="calendar">Calendar item to be created</param>
		/// <param name="iComponent">Component where the calendar item to be added</param>
		/// <returns>
		/// True - success
		/// False - fail to create calendar item
		/// </returns>
		public bool CreateCalendar(CalendarItem calendar, Component iComponent)
		{
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.createCalendar(calendar, iComponent);
			}
			return false;
		}

		/// <summary>
		/// Compares whether two input EntryIDs are the same.
		/// </summary>
		/// <param name="EntryID1">First EntryID</param>
		/// <param name="EntryID2">Second EntryID</param>
		/// <returns>
		/// True - EntryIDs are the same
		/// False - EntryIDs are different
		/// </returns>
		public bool CompareID(byte[] EntryID1, byte[] EntryID2)
		{
			// False is also returned when no helper exists, so false alone does not prove the two
			// IDs differ.
			if(m_pMapiHelper !=null)
			{
				return m_pMapiHelper.compareID(EntryID1, EntryID2);
			}

			return false;
		}
		
		// Event firing methods
		public void RaiseStatus(MapiEvent mevent)
		{
			// Checks Status here and raise_Status checks it again; either check alone stops a null
			// delegate from being invoked.
			if (this.Status != null)
		      this.raise_Status (mevent);			
		}

		#endregion

		/// <summary>
		/// Debug, Info, Warning and Error each send the text with m_categoryID and a fixed
		/// severity, and do nothing while LogEvent has no subscribers.
		/// </summary>
		public void Debug(string theString)
		{
			if (LogEvent!=null)
			{
				this.raise_LogEvent (m_categoryID, MapiLibrary.Log.ESeverity.SEV_DEBUG, theString);
			}
		}

		public void Info(string theString)
		{
			if (LogEvent!=null)
			{
				this.raise_LogEvent (m_categoryID, MapiLibrary.Log.ESeverity.SEV_INFO, theString);
			}
		}

		public void Warning(string theString)
		{
			if (LogEvent!=null)
			{
				this.raise_LogEvent (m_categoryID, MapiLibrary.Log.ESeverity.SEV_WARNING, theString);
			}
		}

		public void Error(string theString)
		{
			if (LogEvent!=null)
			{
				this.raise_LogEvent (m_categoryID, MapiLibrary.Log.ESeverity.SEV_ERROR, theString);
			}
		}
	}
}
