# Stand-in for the public IP services that GetPublicIP asks, which this machine can't reach: an HTTP
# proxy that accepts CONNECT, ends TLS with the certificate it is given and answers each GET with
# the address the request came from. Usage: ipservice.py CERT KEY; it prints the port it listens on.
import socket
import ssl
import sys
import threading


def read_head(stream):
    lines = [stream.readline()]
    while lines[-1] not in (b"\r\n", b"\n", b""):
        lines.append(stream.readline())
    return lines[0]


def serve(conn, context):
    with conn:
        client = conn.getpeername()[0]
        if not read_head(conn.makefile("rb")).startswith(b"CONNECT "):
            conn.sendall(b"HTTP/1.1 405 Method Not Allowed\r\nContent-Length: 0\r\n\r\n")
            return
        conn.sendall(b"HTTP/1.1 200 Connection established\r\n\r\n")
        with context.wrap_socket(conn, server_side=True) as tls:
            if read_head(tls.makefile("rb")).startswith(b"GET "):
                body = client.encode()
                tls.sendall(b"HTTP/1.1 200 OK\r\nContent-Type: text/plain\r\nContent-Length: %d\r\n"
                            b"Connection: close\r\n\r\n%s" % (len(body), body))


def main():
    context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    context.load_cert_chain(sys.argv[1], sys.argv[2])
    listener = socket.create_server(("127.0.0.1", 0))
    print(listener.getsockname()[1], flush=True)
    while True:
        conn, _ = listener.accept()
        threading.Thread(target=serve, args=(conn, context), daemon=True).start()


main()
