/*
 * Connects a COM control's outgoing event interface to .NET events. Each subscription to any event
 * creates its own sink helper, advises it on a single connection point and keeps it in a shared
 * list, together with the cookie that Advise returned. The connection point is looked up lazily
 * from the container passed to the constructor: on the first add, and again on the first add after
 * the last subscription was removed. Removing a handler scans the shared list for the first sink
 * whose field for that event equals the handler and unadvises it. If the list held only that
 * entry, it also releases the connection point and drops the list, so the next add starts over
 * through Init. Every add and remove locks on the provider instance, because all events share the
 * list and the connection point.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace MICRODRAWOCXLib
{
	internal sealed partial class _DMicroDrawOcxEvents_EventProvider : _DMicroDrawOcxEvents_Event, IDisposable
	{
		/// <summary>
		/// Source of the connection point. The constructor sets it once, and it is reused each time
		/// Init runs again after the connection point was released.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// One sink helper per live subscription, across all events, in subscription order. It is
		/// null before the first add and after the last remove, and only Init replaces it with a
		/// new list.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// Connection point for the event interface, or null when no subscription exists. The add
		/// accessors test this field, not the list, to decide whether Init must run.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point for the interface id riid and starts an empty sink list.
		/// It is called only from add accessors, while they hold the instance lock and only when
		/// m_ConnectionPoint is null; at those times the list is null or holds no advised sinks.
		/// </summary>
		private void Init()
		{
			// The lookup writes into this local first, and the field is set only after the lookup
			// returns. An exception from the lookup therefore leaves m_ConnectionPoint null, and
			// the next add tries Init again.
			IConnectionPoint connectionPoint = null;
			// Id of the event interface whose connection point is wanted, built from sixteen bytes
			// in the order the Guid byte-array constructor expects.
			Guid riid = new Guid(new byte[]
			{
				5,
				104,
				248,
				142,
				70,
				84,
				251,
				73,
				148,
				178,
				153,
				60,
				161,
				68,
				68,
				215
			});
			// The id goes by reference because the COM signature takes a pointer to it. The
			// container hands back its connection point for that interface.
			this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out connectionPoint);
			this.m_ConnectionPoint = connectionPoint;
			// Each Init starts a fresh list. Any earlier list was set to null at the moment its
			// connection point was released.
			this.m_aEventSinkHelpers = new ArrayList();
		}

		/// <summary>
		/// Each handler added here gets its own sink and cookie. Adding the same delegate twice
		/// therefore advises two sinks, and each remove call takes away only one of them.
		/// </summary>
		public event _DMicroDrawOcxEvents_MouseDownEventHandler MouseDown
		{
			// The order of steps matters. Init must have run before Advise, and the cookie must be
			// stored on the helper before the helper enters the list, because remove unadvises
			// with it. If Advise throws, nothing is added to the list.
			add
			{
				// Locking on the provider itself serialises every add and remove of every event,
				// since they all read and replace the same list and connection point.
				object sync = this;
				// No arithmetic happens in this add block, so the checked context changes nothing
				// here.
				checked
				{
					lock (sync)
					{
						// The field is null both at first use and after the last handler of any
						// event was removed. In both cases Init looks the connection point up
						// again from the stored container.
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						// A new helper per subscription; only its MouseDown delegate field is
						// assigned in this accessor.
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						// Zero is just the starting value; Advise overwrites it with the cookie
						// issued by the connection point.
						int dwCookie = 0;
						// Registers the helper with the control's connection point, after which
						// the control can call into it.
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						// The cookie is kept on the helper itself, and remove reads it from there
						// when it unadvises.
						sinkHelper.m_dwCookie = dwCookie;
						// A null handler is still advised and listed. No remove call can find it
						// again, because remove skips entries whose field is null.
						sinkHelper.m_MouseDownDelegate = value;
						// New helpers go at the end, and remove searches from index 0, so the
						// oldest matching subscription is found first.
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			// Removes at most one subscription: the first list entry whose MouseDown field equals
			// value. If nothing matches, or nothing is subscribed, nothing changes and no
			// exception is raised.
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						// The list is null before any add and after the connection point was
						// released, so a remove with nothing subscribed returns quietly.
						if (this.m_aEventSinkHelpers != null)
						{
							// count is read once, before the loop. The loop exits right after its
							// only RemoveAt, so the list never shrinks while index is still
							// compared against count.
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							// An empty list, as Init leaves it until the first Add, skips the loop
							// entirely.
							if (0 < count)
							{
								// Linear scan over the subscriptions of every event, since the
								// list is shared between them.
								while (true)
								{
									// Every element is a sink helper, because only the add
									// accessors put entries into the list.
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									// Helpers with a null field are skipped before Equals is
									// called, which also stops a null value from ever matching
									// them.
									if (sinkHelper.m_MouseDownDelegate != null)
									{
										// Delegate equality compares target object and method. The
										// same method on the same instance matches even when the
										// delegate passed here is a different delegate object.
										if (sinkHelper.m_MouseDownDelegate.Equals(value) != false)
										{
											// The entry leaves the list before Unadvise is called,
											// so if Unadvise throws, the entry is already gone
											// from the list.
											this.m_aEventSinkHelpers.RemoveAt(index);
											// Detaches the helper from the control, using the
											// cookie stored when it was added.
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											// count is the size before this removal, so a value of
											// 1 means the list is now empty. Example: with list
											// [MouseDown A, MouseMove B], removing A finds it at
											// index 0 with count 2, so the connection point stays
											// for B. Removing B later finds it with count 1 and
											// releases the connection point.
											if (count <= 1)
											{
												// Releases the runtime wrapper's hold on the
												// connection point. The container is kept, so a
												// later add can look the connection point up again.
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												// The list is cleared together with the connection
												// point, so both are null at once. The add accessors
												// and the null check above rely on that pairing.
												this.m_aEventSinkHelpers = null;
											}
											// Stops after the first match, leaving any later
											// duplicates of the same handler subscribed.
											break;
										}
									}
									// Example: with count 3 and no match, index goes 1, 2, 3, and
									// the loop ends when it reaches 3.
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Uses the same subscription scheme as MouseDown, with the handler stored in the helper's
		/// MouseMove field. Because the list is shared, a MouseMove remove releases the connection
		/// point only when its sink was the last subscription of any event.
		/// </summary>
		public event _DMicroDrawOcxEvents_MouseMoveEventHandler MouseMove
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_MouseMoveDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_MouseMoveDelegate != null)
									{
										if (sinkHelper.m_MouseMoveDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Example: after handler H is added to both MouseUp and MouseDown, the list holds two
		/// helpers. Removing H from MouseUp unadvises only the helper whose MouseUp field is H.
		/// </summary>
		public event _DMicroDrawOcxEvents_MouseUpEventHandler MouseUp
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_MouseUpDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_MouseUpDelegate != null)
									{
										if (sinkHelper.m_MouseUpDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Each KeyDown add advises a new sink. Removing a KeyDown handler that was never added
		/// scans the whole list, finds no KeyDown field equal to it, and leaves every sink advised.
		/// </summary>
		public event _DMicroDrawOcxEvents_KeyDownEventHandler KeyDown
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_KeyDownDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_KeyDownDelegate != null)
									{
										if (sinkHelper.m_KeyDownDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// On a fresh provider, the first KeyPress add also triggers Init, so a failing connection
		/// point lookup surfaces as an exception from the += on this event.
		/// </summary>
		public event _DMicroDrawOcxEvents_KeyPressEventHandler KeyPress
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_KeyPressDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_KeyPressDelegate != null)
									{
										if (sinkHelper.m_KeyPressDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// KeyUp shares the instance lock with every other event. A KeyUp add therefore waits while
		/// another thread is inside any add or remove on this provider.
		/// </summary>
		public event _DMicroDrawOcxEvents_KeyUpEventHandler KeyUp
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_KeyUpDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_KeyUpDelegate != null)
									{
										if (sinkHelper.m_KeyUpDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// DblClick handlers are matched by delegate equality on remove. A lambda written again at
		/// the remove site is a new delegate that may not compare equal, so keeping the original
		/// delegate for the remove is the dependable way.
		/// </summary>
		public event _DMicroDrawOcxEvents_DblClickEventHandler DblClick
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DblClickDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DblClickDelegate != null)
									{
										if (sinkHelper.m_DblClickDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Example: after three DoEventOK adds of the same handler, the list holds three helpers
		/// with three cookies. Three removes are needed before none of them stays advised.
		/// </summary>
		public event _DMicroDrawOcxEvents_DoEventOKEventHandler DoEventOK
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DoEventOKDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DoEventOKDelegate != null)
									{
										if (sinkHelper.m_DoEventOKDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// The OpEvent handler and the cookie from Advise are stored on the same helper, so remove
		/// unadvises exactly the sink that carries the matching handler.
		/// </summary>
		public event _DMicroDrawOcxEvents_OpEventEventHandler OpEvent
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_OpEventDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_OpEventDelegate != null)
									{
										if (sinkHelper.m_OpEventDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Adding an AcceleratorKey handler after all earlier handlers were removed runs Init
		/// again. Init builds a new list and fetches the connection point anew from the container
		/// kept by the constructor.
		/// </summary>
		public event _DMicroDrawOcxEvents_AcceleratorKeyEventHandler AcceleratorKey
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_AcceleratorKeyDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_AcceleratorKeyDelegate != null)
									{
										if (sinkHelper.m_AcceleratorKeyDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Remove searches from index 0. With DragEnterEx handlers A, B and A added in that order,
		/// removing A unadvises the entry at index 0, and the A at index 2 stays subscribed.
		/// </summary>
		public event _DMicroDrawOcxEvents_DragEnterExEventHandler DragEnterEx
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DragEnterExDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DragEnterExDelegate != null)
									{
										if (sinkHelper.m_DragEnterExDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// If Unadvise throws during a DragOverEx remove, the entry has already left the list. The
		/// lock is released as the exception leaves the lock block.
		/// </summary>
		public event _DMicroDrawOcxEvents_DragOverExEventHandler DragOverEx
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DragOverExDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DragOverExDelegate != null)
									{
										if (sinkHelper.m_DragOverExDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// If Advise fails during a DragLeaveEx add, the helper never reaches the list. A
		/// connection point that Init fetched for that add stays in place for the next add.
		/// </summary>
		public event _DMicroDrawOcxEvents_DragLeaveExEventHandler DragLeaveEx
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DragLeaveExDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DragLeaveExDelegate != null)
									{
										if (sinkHelper.m_DragLeaveExDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// The DragDropEx handler is passed through as value without any checks, and the add
		/// completes even when value is null.
		/// </summary>
		public event _DMicroDrawOcxEvents_DragDropExEventHandler DragDropEx
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DragDropExDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DragDropExDelegate != null)
									{
										if (sinkHelper.m_DragDropExDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// A BeforeSave helper's position in the list shifts when earlier entries of any event are
		/// removed. That does not matter, because remove finds entries by delegate, not by
		/// position.
		/// </summary>
		public event _DMicroDrawOcxEvents_BeforeSaveEventHandler BeforeSave
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_BeforeSaveDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_BeforeSaveDelegate != null)
									{
										if (sinkHelper.m_BeforeSaveDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Example: with a single AfterSave subscription and nothing else, removing it sees count
		/// 1, unadvises, releases the connection point and sets both fields to null.
		/// </summary>
		public event _DMicroDrawOcxEvents_AfterSaveEventHandler AfterSave
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_AfterSaveDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_AfterSaveDelegate != null)
									{
										if (sinkHelper.m_AfterSaveDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// If Init ran but Advise then failed, the list is empty. A GetNcData remove in that state
		/// finds count 0 and does nothing.
		/// </summary>
		public event _DMicroDrawOcxEvents_GetNcDataEventHandler GetNcData
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_GetNcDataDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_GetNcDataDelegate != null)
									{
										if (sinkHelper.m_GetNcDataDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// DeleteQuaer goes through the same lock, Init check, Advise and list append as every
		/// other event in this class. A change to the subscription scheme therefore has to be made
		/// in each accessor pair alike.
		/// </summary>
		public event _DMicroDrawOcxEvents_DeleteQuaerEventHandler DeleteQuaer
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_DeleteQuaerDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_DeleteQuaerDelegate != null)
									{
										if (sinkHelper.m_DeleteQuaerDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// A MenuEvent helper's cookie belongs to the connection point that issued it. The list is
		/// dropped whenever that connection point is released, so an old cookie is never passed to
		/// a newer connection point.
		/// </summary>
		public event _DMicroDrawOcxEvents_MenuEventEventHandler MenuEvent
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_MenuEventDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_MenuEventDelegate != null)
									{
										if (sinkHelper.m_MenuEventDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Each += on OnPaint costs one Advise call on the control, and each matching -= costs one
		/// Unadvise call, both made while holding the instance lock.
		/// </summary>
		public event _DMicroDrawOcxEvents_OnPaintEventHandler OnPaint
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_OnPaintDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_OnPaintDelegate != null)
									{
										if (sinkHelper.m_OnPaintDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// AfterMouseUp keeps its handler in its own helper field, separate from MouseUp's. A
		/// handler registered on both events needs one remove on each.
		/// </summary>
		public event _DMicroDrawOcxEvents_AfterMouseUpEventHandler AfterMouseUp
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_AfterMouseUpDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_AfterMouseUpDelegate != null)
									{
										if (sinkHelper.m_AfterMouseUpDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// An AfterDraw remove never calls Init. After the connection point has been released,
		/// removing an AfterDraw handler does not re-create it.
		/// </summary>
		public event _DMicroDrawOcxEvents_AfterDrawEventHandler AfterDraw
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_AfterDrawDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_AfterDrawDelegate != null)
									{
										if (sinkHelper.m_AfterDrawDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// The remove loop's index and count are plain ints under checked arithmetic. Since index
		/// only climbs as far as count, the overflow check never throws here.
		/// </summary>
		public event _DMicroDrawOcxEvents_PostPrintEventHandler PostPrint
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_PostPrintDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_PostPrintDelegate != null)
									{
										if (sinkHelper.m_PostPrintDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// PostPrintEmpty handlers are stored in their own helper field, separate from PostPrint's,
		/// and each added handler gets one sink and one cookie.
		/// </summary>
		public event _DMicroDrawOcxEvents_PostPrintEmptyEventHandler PostPrintEmpty
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_PostPrintEmptyDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_PostPrintEmptyDelegate != null)
									{
										if (sinkHelper.m_PostPrintEmptyDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// MouseWheelEX follows the same pattern: one advised helper per +=, and one unadvised
		/// helper per matching -=, found by searching from the oldest entry.
		/// </summary>
		public event _DMicroDrawOcxEvents_MouseWheelEXEventHandler MouseWheelEX
		{
			add
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_ConnectionPoint == null)
						{
							this.Init();
						}
						_DMicroDrawOcxEvents_SinkHelper sinkHelper = new _DMicroDrawOcxEvents_SinkHelper();
						int dwCookie = 0;
						this.m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
						sinkHelper.m_dwCookie = dwCookie;
						sinkHelper.m_MouseWheelEXDelegate = value;
						this.m_aEventSinkHelpers.Add(sinkHelper);
					}
				}
			}
			remove
			{
				object sync = this;
				checked
				{
					lock (sync)
					{
						if (this.m_aEventSinkHelpers != null)
						{
							int count = this.m_aEventSinkHelpers.Count;
							int index = 0;
							if (0 < count)
							{
								while (true)
								{
									_DMicroDrawOcxEvents_SinkHelper sinkHelper = (_DMicroDrawOcxEvents_SinkHelper)this.m_aEventSinkHelpers[index];
									if (sinkHelper.m_MouseWheelEXDelegate != null)
									{
										if (sinkHelper.m_MouseWheelEXDelegate.Equals(value) != false)
										{
											this.m_aEventSinkHelpers.RemoveAt(index);
											this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
											if (count <= 1)
											{
												Marshal.ReleaseComObject(this.m_ConnectionPoint);
												this.m_ConnectionPoint = null;
												this.m_aEventSinkHelpers = null;
											}
											break;
										}
									}
									index++;
									if (index >= count)
									{
										break;
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Takes the control's runtime wrapper. The cast throws InvalidCastException if the object
		/// does not implement IConnectionPointContainer. No connection point is looked up here;
		/// that waits for the first add.
		/// </summary>
		public _DMicroDrawOcxEvents_EventProvider(object RCWConnectionPointContainer)
		{
			this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWConnectionPointContainer;
		}

		/// <summary>
		/// The connection point, cookies and sink list are left as they are. Advised sinks stay in
		/// place until their handlers are removed through the events.
		/// </summary>
		public void Dispose()
		{
			// The provider has no finalizer, so SuppressFinalize is all there is to do.
			GC.SuppressFinalize(this);
		}
	}
}
