#!/usr/bin/env python3
# Stand-in for SQL Server: speaks plain TDS to SqlClient, runs the SQL on SQLite, takes any login.
# Usage: sqlserver.py PORT SEED.sql [COMMAND...]; with a command, it serves while that runs.
import socket, sqlite3, struct, subprocess, sys, threading

db = sqlite3.connect(':memory:', check_same_thread=False)
db.executescript(open(sys.argv[2]).read())
lock = threading.Lock()

def text(s, size='<B', unit=2):
	data = s.encode('utf-16-le')
	return struct.pack(size, len(data) // unit) + data

def done(status=0, count=0):
	return struct.pack('<BHHQ', 0xFD, status, 0, count)

def answer(sql):
	with lock:
		cursor = db.execute(sql)
		rows = cursor.fetchall()
	columns = cursor.description or []
	out = struct.pack('<BH', 0x81, len(columns)) if columns else b''
	for column in columns:
		out += struct.pack('<IHBH5s', 0, 1, 0xE7, 8000, b'\x09\x04\xd0\0\x34') + text(column[0])
	for row in rows:
		out += b'\xd1' + b''.join(b'\xff\xff' if v is None else text(str(v), '<H', 1) for v in row)
	return out + done(0x10, len(rows))

def serve(client):
	message = b''
	with client:
		while header := client.recv(8, socket.MSG_WAITALL):
			kind, status, size = struct.unpack('>BBH', header[:4])
			message += client.recv(size - 8, socket.MSG_WAITALL)
			if status & 1:
				if kind == 0x12:
					out = b'\0\0\x0b\0\x06\x01\0\x11\0\x01\xff' + bytes(6) + b'\x02'
				elif kind == 0x10:
					ack = b'\x01\x74\0\0\x04' + text('SQLite') + bytes(4)
					out = struct.pack('<BH', 0xAD, len(ack)) + ack + done()
				else:
					out = answer(message[struct.unpack('<I', message[:4])[0]:].decode('utf-16-le'))
				client.sendall(struct.pack('>BBHHBB', 4, 1, len(out) + 8, 0, 1, 0) + out)
				message = b''

def accept(server):
	while True:
		threading.Thread(target=serve, args=(server.accept()[0],), daemon=True).start()

server = socket.create_server(('127.0.0.1', int(sys.argv[1])))
if sys.argv[3:]:
	threading.Thread(target=accept, args=(server,), daemon=True).start()
	sys.exit(subprocess.call(sys.argv[3:]))
accept(server)
